Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class CtlFindFactTiers
    Inherits GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'REMARQUE�: la proc�dure suivante est requise par le Concepteur Windows Form
    'Elle peut �tre modifi�e � l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas � l'aide de l'�diteur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlFindFactTiers))
        Me.Btn_Rechercher = New Krypton.Toolkit.KryptonButton()
        Me.txtNumFact = New Krypton.Toolkit.KryptonTextBox()
        Me.rdoNumFact = New Krypton.Toolkit.KryptonRadioButton()
        Me.rdoTiers = New Krypton.Toolkit.KryptonRadioButton()
        Me.ctlTiers = New Lordaren.Winforms.KryptonToolkit.Controls.TiersSelector()
        Me.ctlOrganisme = New Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector()
        Me.ctlAnnee = New GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector()
        CType(Me.ctlTiers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctlOrganisme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctlAnnee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Btn_Rechercher
        '
        Me.Btn_Rechercher.Enabled = False
        Me.Btn_Rechercher.Location = New System.Drawing.Point(108, 63)
        Me.Btn_Rechercher.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Btn_Rechercher.Name = "Btn_Rechercher"
        Me.Btn_Rechercher.Size = New System.Drawing.Size(126, 28)
        Me.Btn_Rechercher.TabIndex = 6
        Me.Btn_Rechercher.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Rechercher.Values.Image = CType(resources.GetObject("Btn_Rechercher.Values.Image"),System.Drawing.Image)
        Me.Btn_Rechercher.Values.Text = "Rechercher"
        '
        'txtNumFact
        '
        Me.txtNumFact.Location = New System.Drawing.Point(47, 35)
        Me.txtNumFact.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtNumFact.MaxLength = 4
        Me.txtNumFact.Name = "txtNumFact"
        Me.txtNumFact.Size = New System.Drawing.Size(36, 20)
        Me.txtNumFact.TabIndex = 3
        '
        'rdoNumFact
        '
        Me.rdoNumFact.Location = New System.Drawing.Point(4, 38)
        Me.rdoNumFact.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.rdoNumFact.Name = "rdoNumFact"
        Me.rdoNumFact.Size = New System.Drawing.Size(33, 16)
        Me.rdoNumFact.TabIndex = 2
        Me.rdoNumFact.TabStop = False
        Me.rdoNumFact.Values.Text = "n°"
        '
        'rdoTiers
        '
        Me.rdoTiers.Checked = True
        Me.rdoTiers.Location = New System.Drawing.Point(4, 6)
        Me.rdoTiers.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.rdoTiers.Name = "rdoTiers"
        Me.rdoTiers.Size = New System.Drawing.Size(47, 16)
        Me.rdoTiers.TabIndex = 0
        Me.rdoTiers.TabStop = False
        Me.rdoTiers.Values.Text = "Tiers"
        '
        'ctlTiers
        '
        Me.ctlTiers.AutoLoadTiers = False
        Me.ctlTiers.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlTiers.Location = New System.Drawing.Point(60, 5)
        Me.ctlTiers.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ctlTiers.MaxLength = 8
        Me.ctlTiers.Name = "ctlTiers"
        Me.ctlTiers.Size = New System.Drawing.Size(101, 20)
        Me.ctlTiers.TabIndex = 1
        '
        'ctlOrganisme
        '
        Me.ctlOrganisme.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlOrganisme.LoadMode = Lordaren.Winforms.KryptonToolkit.Controls.CtlOrganismeLoadMode.AutoSelectDefaultOrg
        Me.ctlOrganisme.Location = New System.Drawing.Point(153, 35)
        Me.ctlOrganisme.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ctlOrganisme.Name = "ctlOrganisme"
        Me.ctlOrganisme.ShowLabel = False
        Me.ctlOrganisme.Size = New System.Drawing.Size(82, 22)
        Me.ctlOrganisme.TabIndex = 5
        Me.ctlOrganisme.TabStop = False
        '
        'ctlAnnee
        '
        Me.ctlAnnee.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlAnnee.Location = New System.Drawing.Point(90, 35)
        Me.ctlAnnee.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ctlAnnee.Name = "ctlAnnee"
        Me.ctlAnnee.ShowLabel = False
        Me.ctlAnnee.Size = New System.Drawing.Size(53, 19)
        Me.ctlAnnee.TabIndex = 4
        Me.ctlAnnee.TabStop = False
        Me.ctlAnnee.Titre = Nothing
        '
        'CtlFindFactTiers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ctlAnnee)
        Me.Controls.Add(Me.ctlOrganisme)
        Me.Controls.Add(Me.Btn_Rechercher)
        Me.Controls.Add(Me.ctlTiers)
        Me.Controls.Add(Me.rdoTiers)
        Me.Controls.Add(Me.txtNumFact)
        Me.Controls.Add(Me.rdoNumFact)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "CtlFindFactTiers"
        Me.Size = New System.Drawing.Size(241, 98)
        CType(Me.ctlTiers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlOrganisme, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlAnnee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout

End Sub
    Private WithEvents rdoTiers As Krypton.Toolkit.KryptonRadioButton
    Private WithEvents ctlTiers As Lordaren.Winforms.KryptonToolkit.Controls.TiersSelector
    Private WithEvents txtNumFact As Krypton.Toolkit.KryptonTextBox
    Private WithEvents Btn_Rechercher As Krypton.Toolkit.KryptonButton
    Private WithEvents rdoNumFact As Krypton.Toolkit.KryptonRadioButton
    Private WithEvents ctlOrganisme As Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector
    Private WithEvents ctlAnnee As GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector

End Class
End Namespace
