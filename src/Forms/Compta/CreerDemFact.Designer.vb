Namespace Forms.Compta
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreerDemFact
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New ComponentModel.Container
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(CreerDemFact))
        Btn_ViewDetail = New Krypton.Toolkit.KryptonButton
        Txt_Observations = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        dBindDemFact = New BindingSource(components)
        Txt_LibelleObjet = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        cmbEcheances = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
        Txt_NbFact = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDecimalTextBox
        TxtDt_DtCreation = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
        Txt_TypeFact = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Txt_CdOrganisme = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Btn_Creer = New Krypton.Toolkit.KryptonButton
        Btn_Annuler = New Krypton.Toolkit.KryptonButton
        KryptonGroup1 = New Krypton.Toolkit.KryptonGroup
        cmbRegroupementFactures = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
        txtNumDemande = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        ctlExerciceCompta = New GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector
        KryptonLabel1 = New Krypton.Toolkit.KryptonLabel
        CType(Txt_Observations, ComponentModel.ISupportInitialize).BeginInit()
        CType(dBindDemFact, ComponentModel.ISupportInitialize).BeginInit()
        CType(Txt_LibelleObjet, ComponentModel.ISupportInitialize).BeginInit()
        CType(cmbEcheances, ComponentModel.ISupportInitialize).BeginInit()
        CType(Txt_NbFact, ComponentModel.ISupportInitialize).BeginInit()
        CType(TxtDt_DtCreation, ComponentModel.ISupportInitialize).BeginInit()
        CType(Txt_TypeFact, ComponentModel.ISupportInitialize).BeginInit()
        CType(Txt_CdOrganisme, ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonGroup1, ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonGroup1.Panel, ComponentModel.ISupportInitialize).BeginInit()
        KryptonGroup1.Panel.SuspendLayout()
        CType(cmbRegroupementFactures, ComponentModel.ISupportInitialize).BeginInit()
        CType(txtNumDemande, ComponentModel.ISupportInitialize).BeginInit()
        CType(ctlExerciceCompta, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        '
        'Btn_ViewDetail
        '
        Btn_ViewDetail.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Btn_ViewDetail.Location = New Point(439, 31)
        Btn_ViewDetail.Name = "Btn_ViewDetail"
        Btn_ViewDetail.Size = New Size(110, 24)
        Btn_ViewDetail.TabIndex = 11
        Btn_ViewDetail.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Btn_ViewDetail.Values.Image = CType(resources.GetObject("Btn_ViewDetail.Values.Image"), Image)
        Btn_ViewDetail.Values.Text = "Détail fact."
        '
        'Txt_Observations
        '
        Txt_Observations.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        Txt_Observations.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Workspace
        Txt_Observations.DataBindings.Add(New Binding("Text", dBindDemFact, "Observations", True))
        Txt_Observations.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Txt_Observations.LabelText = "Observations"
        Txt_Observations.Location = New Point(3, 159)
        Txt_Observations.MaxLength = 100
        Txt_Observations.Multiline = True
        Txt_Observations.Name = "Txt_Observations"
        Txt_Observations.ScrollBars = ScrollBars.Vertical
        Txt_Observations.Size = New Size(546, 66)
        Txt_Observations.TabIndex = 10
        Txt_Observations.TextBackColor = System.Drawing.Color.Empty
        '
        'dBindDemFact
        '
        dBindDemFact.AllowNew = False
        dBindDemFact.DataSource = GetType(Lordaren.Facturation.Objets.DemandeFacturation)
        '
        'Txt_LibelleObjet
        '
        Txt_LibelleObjet.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Workspace
        Txt_LibelleObjet.CharacterCasing = CharacterCasing.Upper
        Txt_LibelleObjet.DataBindings.Add(New Binding("Text", dBindDemFact, "LibelleObjet", True))
        Txt_LibelleObjet.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Txt_LibelleObjet.LabelText = "Libellé pour factures ou prélèvements"
        Txt_LibelleObjet.Location = New Point(2, 110)
        Txt_LibelleObjet.MaxLength = 100
        Txt_LibelleObjet.Name = "Txt_LibelleObjet"
        Txt_LibelleObjet.Size = New Size(547, 19)
        Txt_LibelleObjet.TabIndex = 8
        Txt_LibelleObjet.TextBackColor = System.Drawing.Color.Empty
        '
        'cmbEcheances
        '
        cmbEcheances.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Workspace
        cmbEcheances.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        cmbEcheances.Location = New Point(4, 86)
        cmbEcheances.Name = "cmbEcheances"
        cmbEcheances.Size = New Size(545, 19)
        cmbEcheances.TabIndex = 7
        cmbEcheances.Titre = "Echéances"
        '
        'Txt_NbFact
        '
        Txt_NbFact.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Workspace
        Txt_NbFact.ContentBackColor = System.Drawing.Color.Empty
        Txt_NbFact.ErrorContentBackColor = System.Drawing.Color.LightSalmon
        Txt_NbFact.ErrorTextColor = System.Drawing.Color.Red
        Txt_NbFact.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Txt_NbFact.LabelText = "Nb. factures"
        Txt_NbFact.Location = New Point(301, 34)
        Txt_NbFact.Margin = New Padding(0)
        Txt_NbFact.MaximumValue = New Decimal(New Integer() {-1, -1, -1, 0})
        Txt_NbFact.MinimumValue = New Decimal(New Integer() {-1, -1, -1, -2147483648})
        Txt_NbFact.Name = "Txt_NbFact"
        Txt_NbFact.ReadOnly = True
        Txt_NbFact.ShowZero = True
        Txt_NbFact.Size = New Size(116, 20)
        Txt_NbFact.TabIndex = 3
        Txt_NbFact.TabStop = False
        Txt_NbFact.TextColor = System.Drawing.Color.Empty
        Txt_NbFact.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'TxtDt_DtCreation
        '
        TxtDt_DtCreation.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Workspace
        TxtDt_DtCreation.DataBindings.Add(New Binding("Value", dBindDemFact, "DateCreation", True))
        TxtDt_DtCreation.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TxtDt_DtCreation.LabelText = "Date création"
        TxtDt_DtCreation.Location = New Point(135, 34)
        TxtDt_DtCreation.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        TxtDt_DtCreation.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        TxtDt_DtCreation.Name = "TxtDt_DtCreation"
        TxtDt_DtCreation.Size = New Size(160, 18)
        TxtDt_DtCreation.TabIndex = 2
        TxtDt_DtCreation.TabStop = False
        '
        'Txt_TypeFact
        '
        Txt_TypeFact.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Workspace
        Txt_TypeFact.DataBindings.Add(New Binding("Text", dBindDemFact, "LibelleTypeFacture", True))
        Txt_TypeFact.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Txt_TypeFact.LabelText = "Type"
        Txt_TypeFact.Location = New Point(4, 61)
        Txt_TypeFact.MaxLength = 32767
        Txt_TypeFact.Name = "Txt_TypeFact"
        Txt_TypeFact.ReadOnly = True
        Txt_TypeFact.Size = New Size(125, 19)
        Txt_TypeFact.TabIndex = 4
        Txt_TypeFact.TabStop = False
        Txt_TypeFact.TextAlign = HorizontalAlignment.Center
        Txt_TypeFact.TextBackColor = System.Drawing.Color.Empty
        '
        'Txt_CdOrganisme
        '
        Txt_CdOrganisme.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Workspace
        Txt_CdOrganisme.DataBindings.Add(New Binding("Text", dBindDemFact, "CodeOrganisme", True))
        Txt_CdOrganisme.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Txt_CdOrganisme.LabelText = "Organisme"
        Txt_CdOrganisme.Location = New Point(3, 33)
        Txt_CdOrganisme.MaxLength = 32767
        Txt_CdOrganisme.Name = "Txt_CdOrganisme"
        Txt_CdOrganisme.ReadOnly = True
        Txt_CdOrganisme.Size = New Size(125, 19)
        Txt_CdOrganisme.TabIndex = 1
        Txt_CdOrganisme.TabStop = False
        Txt_CdOrganisme.TextAlign = HorizontalAlignment.Center
        Txt_CdOrganisme.TextBackColor = System.Drawing.Color.Empty
        '
        'Btn_Creer
        '
        Btn_Creer.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Btn_Creer.Location = New Point(339, 324)
        Btn_Creer.Name = "Btn_Creer"
        Btn_Creer.Size = New Size(221, 24)
        Btn_Creer.TabIndex = 1
        Btn_Creer.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Btn_Creer.Values.Image = CType(resources.GetObject("Btn_Creer.Values.Image"), Image)
        Btn_Creer.Values.Text = "Créer cette demande de facturation"
        '
        'Btn_Annuler
        '
        Btn_Annuler.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Btn_Annuler.Location = New Point(0, 324)
        Btn_Annuler.Name = "Btn_Annuler"
        Btn_Annuler.Size = New Size(72, 24)
        Btn_Annuler.TabIndex = 2
        Btn_Annuler.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Btn_Annuler.Values.Image = CType(resources.GetObject("Btn_Annuler.Values.Image"), Image)
        Btn_Annuler.Values.Text = "Annuler"
        '
        'KryptonGroup1
        '
        KryptonGroup1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        KryptonGroup1.Location = New Point(0, 84)
        KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        KryptonGroup1.Panel.Controls.Add(cmbRegroupementFactures)
        KryptonGroup1.Panel.Controls.Add(txtNumDemande)
        KryptonGroup1.Panel.Controls.Add(ctlExerciceCompta)
        KryptonGroup1.Panel.Controls.Add(KryptonLabel1)
        KryptonGroup1.Panel.Controls.Add(cmbEcheances)
        KryptonGroup1.Panel.Controls.Add(Btn_ViewDetail)
        KryptonGroup1.Panel.Controls.Add(Txt_Observations)
        KryptonGroup1.Panel.Controls.Add(Txt_CdOrganisme)
        KryptonGroup1.Panel.Controls.Add(Txt_LibelleObjet)
        KryptonGroup1.Panel.Controls.Add(Txt_TypeFact)
        KryptonGroup1.Panel.Controls.Add(Txt_NbFact)
        KryptonGroup1.Panel.Controls.Add(TxtDt_DtCreation)
        KryptonGroup1.Size = New Size(560, 234)
        KryptonGroup1.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        KryptonGroup1.StateCommon.Border.Rounding = 7F
        KryptonGroup1.TabIndex = 3
        '
        'cmbRegroupementFactures
        '
        cmbRegroupementFactures.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        cmbRegroupementFactures.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Workspace
        cmbRegroupementFactures.DataBindings.Add(New Binding("SelectedValue", dBindDemFact, "ModeRegroupementFactures", True))
        cmbRegroupementFactures.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        cmbRegroupementFactures.Location = New Point(5, 135)
        cmbRegroupementFactures.Name = "cmbRegroupementFactures"
        cmbRegroupementFactures.Size = New Size(544, 19)
        cmbRegroupementFactures.TabIndex = 9
        cmbRegroupementFactures.Titre = "Regroupement factures"
        '
        'txtNumDemande
        '
        txtNumDemande.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Workspace
        txtNumDemande.DataBindings.Add(New Binding("Text", dBindDemFact, "LibelleNumeroDemandeComplet", True))
        txtNumDemande.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtNumDemande.LabelText = "N° de la demande"
        txtNumDemande.Location = New Point(311, 62)
        txtNumDemande.MaxLength = 32767
        txtNumDemande.Name = "txtNumDemande"
        txtNumDemande.ReadOnly = True
        txtNumDemande.Size = New Size(238, 19)
        txtNumDemande.TabIndex = 6
        txtNumDemande.TextAlign = HorizontalAlignment.Center
        txtNumDemande.TextBackColor = System.Drawing.Color.Empty
        '
        'ctlExerciceCompta
        '
        ctlExerciceCompta.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Workspace
        ctlExerciceCompta.DataBindings.Add(New Binding("Annee", dBindDemFact, "Annee", True, DataSourceUpdateMode.OnPropertyChanged))
        ctlExerciceCompta.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ctlExerciceCompta.Location = New Point(135, 62)
        ctlExerciceCompta.Name = "ctlExerciceCompta"
        ctlExerciceCompta.Size = New Size(162, 19)
        ctlExerciceCompta.TabIndex = 5
        ctlExerciceCompta.Titre = "Exercice comptable"
        '
        'KryptonLabel1
        '
        KryptonLabel1.LabelStyle = CType(4, Krypton.Toolkit.LabelStyle)
        KryptonLabel1.Location = New Point(3, 3)
        KryptonLabel1.Name = "KryptonLabel1"
        KryptonLabel1.Size = New Size(456, 24)
        KryptonLabel1.TabIndex = 0
        KryptonLabel1.Values.Text = "Caractéristiques de la nouvelle demande de facturation"
        '
        'CreerDemFact
        '
        AutoScaleDimensions = New SizeF(6.0!, 14.0!)
        AutoScaleMode = AutoScaleMode.Font
        BanniereImage = CType(resources.GetObject("$this.BanniereImage"), Image)
        BanniereTexte = "Veuillez entrer les caractéristiques de la demande de facturation que vous souhaitez cr" &
    "éer."
        BanniereTitre = "Création d'une nouvelle demande de facturation"
        ClientSize = New Size(560, 376)
        Controls.Add(KryptonGroup1)
        Controls.Add(Btn_Creer)
        Controls.Add(Btn_Annuler)
        FormBorderStyle = FormBorderStyle.FixedSingle
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MaximizeBox = False
        MinimizeBox = False
        Name = "CreerDemFact"
        ShowBanniere = True
        ShowSizeGrip = False
        ShowStatusStrip = True
        Text = "Créer une nouvelle demande de facturation"
        Controls.SetChildIndex(Btn_Annuler, 0)
        Controls.SetChildIndex(Btn_Creer, 0)
        Controls.SetChildIndex(KryptonGroup1, 0)
        CType(Txt_Observations, ComponentModel.ISupportInitialize).EndInit()
        CType(dBindDemFact, ComponentModel.ISupportInitialize).EndInit()
        CType(Txt_LibelleObjet, ComponentModel.ISupportInitialize).EndInit()
        CType(cmbEcheances, ComponentModel.ISupportInitialize).EndInit()
        CType(Txt_NbFact, ComponentModel.ISupportInitialize).EndInit()
        CType(TxtDt_DtCreation, ComponentModel.ISupportInitialize).EndInit()
        CType(Txt_TypeFact, ComponentModel.ISupportInitialize).EndInit()
        CType(Txt_CdOrganisme, ComponentModel.ISupportInitialize).EndInit()
        CType(KryptonGroup1.Panel, ComponentModel.ISupportInitialize).EndInit()
        KryptonGroup1.Panel.ResumeLayout(False)
        KryptonGroup1.Panel.PerformLayout()
        CType(KryptonGroup1, ComponentModel.ISupportInitialize).EndInit()
        CType(cmbRegroupementFactures, ComponentModel.ISupportInitialize).EndInit()
        CType(txtNumDemande, ComponentModel.ISupportInitialize).EndInit()
        CType(ctlExerciceCompta, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Private WithEvents dBindDemFact As System.Windows.Forms.BindingSource
    Private WithEvents Btn_Creer As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Annuler As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_ViewDetail As Krypton.Toolkit.KryptonButton
    Private WithEvents KryptonGroup1 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel1 As Krypton.Toolkit.KryptonLabel
    Private WithEvents Txt_CdOrganisme As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents TxtDt_DtCreation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents Txt_TypeFact As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents Txt_NbFact As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDecimalTextBox
    Private WithEvents cmbEcheances As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Private WithEvents Txt_LibelleObjet As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents Txt_Observations As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents ctlExerciceCompta As GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector
    Private WithEvents txtNumDemande As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents cmbRegroupementFactures As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
End Class
End Namespace
