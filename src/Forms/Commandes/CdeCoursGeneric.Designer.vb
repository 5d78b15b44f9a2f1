Namespace Forms.Commandes
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CdeCoursGeneric
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CdeCoursGeneric))
        btnFermer = New Krypton.Toolkit.KryptonButton()
        KryptonGroup2 = New Krypton.Toolkit.KryptonGroup()
        cmbCategorie = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        btnVisualiser = New Krypton.Toolkit.KryptonButton()
        ctlAnnee = New GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector()
        ctlOrganisme = New Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector()
        KryptonLabel1 = New Krypton.Toolkit.KryptonLabel()
        CType(KryptonGroup2, ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonGroup2.Panel, ComponentModel.ISupportInitialize).BeginInit()
        KryptonGroup2.Panel.SuspendLayout()
        CType(cmbCategorie, ComponentModel.ISupportInitialize).BeginInit()
        CType(ctlAnnee, ComponentModel.ISupportInitialize).BeginInit()
        CType(ctlOrganisme, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' btnFermer
        ' 
        btnFermer.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnFermer.Location = New Point(506, 65)
        btnFermer.Name = "btnFermer"
        btnFermer.Size = New Size(70, 26)
        btnFermer.TabIndex = 5
        btnFermer.Values.DropDownArrowColor = Color.Empty
        btnFermer.Values.Image = CType(resources.GetObject("btnFermer.Values.Image"), Image)
        btnFermer.Values.Text = "Fermer"
        ' 
        ' KryptonGroup2
        ' 
        KryptonGroup2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        KryptonGroup2.Location = New Point(0, 84)
        KryptonGroup2.Name = "KryptonGroup2"
        ' 
        ' KryptonGroup2.Panel
        ' 
        KryptonGroup2.Panel.Controls.Add(cmbCategorie)
        KryptonGroup2.Panel.Controls.Add(btnVisualiser)
        KryptonGroup2.Panel.Controls.Add(ctlAnnee)
        KryptonGroup2.Panel.Controls.Add(ctlOrganisme)
        KryptonGroup2.Panel.Controls.Add(btnFermer)
        KryptonGroup2.Panel.Controls.Add(KryptonLabel1)
        KryptonGroup2.Size = New Size(588, 103)
        KryptonGroup2.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        KryptonGroup2.StateCommon.Border.Rounding = 7F
        KryptonGroup2.TabIndex = 0
        ' 
        ' cmbCategorie
        ' 
        cmbCategorie.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        cmbCategorie.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Opaque
        cmbCategorie.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        cmbCategorie.Location = New Point(267, 33)
        cmbCategorie.Name = "cmbCategorie"
        cmbCategorie.Size = New Size(309, 22)
        cmbCategorie.TabIndex = 3
        cmbCategorie.Titre = "Catégorie"
        ' 
        ' btnVisualiser
        ' 
        btnVisualiser.Anchor = AnchorStyles.Bottom
        btnVisualiser.Location = New Point(152, 65)
        btnVisualiser.Name = "btnVisualiser"
        btnVisualiser.Size = New Size(278, 26)
        btnVisualiser.TabIndex = 4
        btnVisualiser.Values.DropDownArrowColor = Color.Empty
        btnVisualiser.Values.Image = CType(resources.GetObject("btnVisualiser.Values.Image"), Image)
        btnVisualiser.Values.Text = "Accéder aux commandes/prestations en cours"
        ' 
        ' ctlAnnee
        ' 
        ctlAnnee.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Opaque
        ctlAnnee.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ctlAnnee.Location = New Point(160, 33)
        ctlAnnee.Name = "ctlAnnee"
        ctlAnnee.Size = New Size(98, 22)
        ctlAnnee.TabIndex = 2
        ' 
        ' ctlOrganisme
        ' 
        ctlOrganisme.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Opaque
        ctlOrganisme.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ctlOrganisme.LoadMode = Lordaren.Winforms.KryptonToolkit.Controls.CtlOrganismeLoadMode.OrganismeValide
        ctlOrganisme.Location = New Point(7, 33)
        ctlOrganisme.Name = "ctlOrganisme"
        ctlOrganisme.Size = New Size(147, 22)
        ctlOrganisme.TabIndex = 1
        ' 
        ' KryptonLabel1
        ' 
        KryptonLabel1.LabelStyle = Krypton.Toolkit.LabelStyle.ItalicControl
        KryptonLabel1.Location = New Point(3, 3)
        KryptonLabel1.Name = "KryptonLabel1"
        KryptonLabel1.Size = New Size(92, 29)
        KryptonLabel1.TabIndex = 0
        KryptonLabel1.Values.Text = "Sélection"
        ' 
        ' CdeCoursGeneric
        ' 
        AutoScaleDimensions = New SizeF(6F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        BanniereImage = CType(resources.GetObject("$this.BanniereImage"), Image)
        BanniereTexte = "Cette fenêtre vous permet d'accéder aux commandes et prestation en cours. Il sera possib" &
    "le créer, modifier, supprimer ou regrouper ces prestations."
        BanniereTitre = "Visualisation des commandes/prestations en cours"
        ClientSize = New Size(588, 212)
        Controls.Add(KryptonGroup2)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MaximumSize = New Size(10000, 251)
        MinimumSize = New Size(604, 251)
        Name = "CdeCoursGeneric"
        ShowBanniere = True
        ShowStatusStrip = True
        StartPosition = FormStartPosition.CenterParent
        Text = "Commande - Visualisation des commandes/prestations en cours"
        Controls.SetChildIndex(KryptonGroup2, 0)
        CType(KryptonGroup2.Panel, ComponentModel.ISupportInitialize).EndInit()
        KryptonGroup2.Panel.ResumeLayout(False)
        KryptonGroup2.Panel.PerformLayout()
        CType(KryptonGroup2, ComponentModel.ISupportInitialize).EndInit()
        CType(cmbCategorie, ComponentModel.ISupportInitialize).EndInit()
        CType(ctlAnnee, ComponentModel.ISupportInitialize).EndInit()
        CType(ctlOrganisme, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents btnFermer As Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonGroup2 As Krypton.Toolkit.KryptonGroup
    Friend WithEvents KryptonLabel1 As Krypton.Toolkit.KryptonLabel
    Friend WithEvents ctlAnnee As GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector
    Friend WithEvents ctlOrganisme As Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector
    Friend WithEvents cmbCategorie As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Friend WithEvents btnVisualiser As Krypton.Toolkit.KryptonButton
End Class
End Namespace
