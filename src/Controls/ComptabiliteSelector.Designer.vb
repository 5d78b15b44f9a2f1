Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ComptabiliteSelector
    Inherits GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.cmbComptabilite = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
    CType(Me.cmbComptabilite, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'cmbComptabilite
    '
    Me.cmbComptabilite.Dock = System.Windows.Forms.DockStyle.Fill
    Me.cmbComptabilite.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.cmbComptabilite.Location = New System.Drawing.Point(0, 0)
    Me.cmbComptabilite.MinimumSize = New System.Drawing.Size(70, 0)
    Me.cmbComptabilite.Name = "cmbComptabilite"
    Me.cmbComptabilite.Size = New System.Drawing.Size(147, 22)
    Me.cmbComptabilite.TabIndex = 3
    Me.cmbComptabilite.Titre = "Comptabilité"
    '
    'ComptabiliteSelector
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.cmbComptabilite)
    Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Name = "ComptabiliteSelector"
    Me.Size = New System.Drawing.Size(147, 23)
    CType(Me.cmbComptabilite, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

End Sub

    Private WithEvents cmbComptabilite As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
End Class
End Namespace
