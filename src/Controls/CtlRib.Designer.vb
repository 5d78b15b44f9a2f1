Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CtlRib
    Inherits GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Txt_NomBanque = New Krypton.Toolkit.KryptonTextBox()
        Me.Lbl_NomBanque = New Krypton.Toolkit.KryptonLabel()
        Me.Lbl_Rib = New Krypton.Toolkit.KryptonLabel()
        Me.panCompte = New System.Windows.Forms.Panel()
        Me.Txt_CodeBanque = New Krypton.Toolkit.KryptonTextBox()
        Me.Txt_CodeGuichet = New Krypton.Toolkit.KryptonTextBox()
        Me.Txt_NumCompte = New Krypton.Toolkit.KryptonTextBox()
        Me.Txt_CleRib = New Krypton.Toolkit.KryptonTextBox()
        Me.panCompte.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Txt_NomBanque
        '
        Me.Txt_NomBanque.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_NomBanque.Location = New System.Drawing.Point(362, 2)
        Me.Txt_NomBanque.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Txt_NomBanque.MaxLength = 30
        Me.Txt_NomBanque.Name = "Txt_NomBanque"
        Me.Txt_NomBanque.Size = New System.Drawing.Size(154, 20)
        Me.Txt_NomBanque.TabIndex = 3
        '
        'Lbl_NomBanque
        '
        Me.Lbl_NomBanque.Location = New System.Drawing.Point(277, 3)
        Me.Lbl_NomBanque.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Lbl_NomBanque.Name = "Lbl_NomBanque"
        Me.Lbl_NomBanque.Size = New System.Drawing.Size(75, 16)
        Me.Lbl_NomBanque.TabIndex = 2
        Me.Lbl_NomBanque.Values.Text = "Nom banque"
        '
        'Lbl_Rib
        '
        Me.Lbl_Rib.Location = New System.Drawing.Point(0, 3)
        Me.Lbl_Rib.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Lbl_Rib.Name = "Lbl_Rib"
        Me.Lbl_Rib.Size = New System.Drawing.Size(60, 16)
        Me.Lbl_Rib.TabIndex = 0
        Me.Lbl_Rib.Values.Text = "N° du RIB"
        '
        'panCompte
        '
        Me.panCompte.BackColor = System.Drawing.Color.Transparent
        Me.panCompte.Controls.Add(Me.Txt_CodeBanque)
        Me.panCompte.Controls.Add(Me.Txt_CodeGuichet)
        Me.panCompte.Controls.Add(Me.Txt_NumCompte)
        Me.panCompte.Controls.Add(Me.Txt_CleRib)
        Me.panCompte.Location = New System.Drawing.Point(69, 2)
        Me.panCompte.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.panCompte.Name = "panCompte"
        Me.panCompte.Size = New System.Drawing.Size(205, 30)
        Me.panCompte.TabIndex = 1
        '
        'Txt_CodeBanque
        '
        Me.Txt_CodeBanque.Dock = System.Windows.Forms.DockStyle.Right
        Me.Txt_CodeBanque.Location = New System.Drawing.Point(3, 0)
        Me.Txt_CodeBanque.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Txt_CodeBanque.MaxLength = 5
        Me.Txt_CodeBanque.Name = "Txt_CodeBanque"
        Me.Txt_CodeBanque.Size = New System.Drawing.Size(46, 20)
        Me.Txt_CodeBanque.TabIndex = 0
        Me.Txt_CodeBanque.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt_CodeGuichet
        '
        Me.Txt_CodeGuichet.Dock = System.Windows.Forms.DockStyle.Right
        Me.Txt_CodeGuichet.Location = New System.Drawing.Point(49, 0)
        Me.Txt_CodeGuichet.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Txt_CodeGuichet.MaxLength = 5
        Me.Txt_CodeGuichet.Name = "Txt_CodeGuichet"
        Me.Txt_CodeGuichet.Size = New System.Drawing.Size(44, 20)
        Me.Txt_CodeGuichet.TabIndex = 1
        Me.Txt_CodeGuichet.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt_NumCompte
        '
        Me.Txt_NumCompte.Dock = System.Windows.Forms.DockStyle.Right
        Me.Txt_NumCompte.Location = New System.Drawing.Point(93, 0)
        Me.Txt_NumCompte.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Txt_NumCompte.MaxLength = 11
        Me.Txt_NumCompte.Name = "Txt_NumCompte"
        Me.Txt_NumCompte.Size = New System.Drawing.Size(88, 20)
        Me.Txt_NumCompte.TabIndex = 2
        Me.Txt_NumCompte.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt_CleRib
        '
        Me.Txt_CleRib.Dock = System.Windows.Forms.DockStyle.Right
        Me.Txt_CleRib.Location = New System.Drawing.Point(181, 0)
        Me.Txt_CleRib.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Txt_CleRib.MaxLength = 2
        Me.Txt_CleRib.Name = "Txt_CleRib"
        Me.Txt_CleRib.Size = New System.Drawing.Size(24, 20)
        Me.Txt_CleRib.TabIndex = 3
        Me.Txt_CleRib.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CtlRib
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panCompte)
        Me.Controls.Add(Me.Txt_NomBanque)
        Me.Controls.Add(Me.Lbl_NomBanque)
        Me.Controls.Add(Me.Lbl_Rib)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "CtlRib"
        Me.Size = New System.Drawing.Size(518, 24)
        Me.panCompte.ResumeLayout(False)
        Me.panCompte.PerformLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Txt_NomBanque As Krypton.Toolkit.KryptonTextBox
    Private WithEvents Lbl_NomBanque As Krypton.Toolkit.KryptonLabel
    Private WithEvents Lbl_Rib As Krypton.Toolkit.KryptonLabel
    Private WithEvents Txt_CodeBanque As Krypton.Toolkit.KryptonTextBox
    Private WithEvents Txt_CodeGuichet As Krypton.Toolkit.KryptonTextBox
    Private WithEvents Txt_NumCompte As Krypton.Toolkit.KryptonTextBox
    Private WithEvents Txt_CleRib As Krypton.Toolkit.KryptonTextBox
    Private WithEvents panCompte As System.Windows.Forms.Panel
End Class
End Namespace
