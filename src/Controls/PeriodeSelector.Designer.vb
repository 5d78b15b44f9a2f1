Imports System.ComponentModel

Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PeriodeSelector
    Inherits GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmbPeriode = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        CType(Me.cmbPeriode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbPeriode
        '
        Me.cmbPeriode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbPeriode.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmbPeriode.Location = New System.Drawing.Point(0, 0)
        Me.cmbPeriode.Name = "cmbPeriode"
        Me.cmbPeriode.Size = New System.Drawing.Size(147, 22)
        Me.cmbPeriode.TabIndex = 3
        Me.cmbPeriode.Titre = "Période"
        '
        'PeriodeSelector
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.Controls.Add(Me.cmbPeriode)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "PeriodeSelector"
        Me.Size = New System.Drawing.Size(147, 23)
        CType(Me.cmbPeriode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents cmbPeriode As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
End Class
End Namespace
