Namespace Forms.Compta
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class MajRestesMuse
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(MajRestesMuse))
        Dim DataGridViewCellStyle_Left As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle_Right_Euros As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        KryptonLabel1 = New Krypton.Toolkit.KryptonLabel()
        Btn_Fermer = New Krypton.Toolkit.KryptonButton()
        KryptonGroup1 = New Krypton.Toolkit.KryptonGroup()
        btnReset = New Krypton.Toolkit.KryptonButton()
        btnConfronter = New Krypton.Toolkit.KryptonButton()
        ctlComptabilite = New Facturation.Winforms.KryptonToolkit.Controls.ComptabiliteSelector()
        ctlFichierMuse = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledOpenFileTextBox()
        KryptonLabel2 = New Krypton.Toolkit.KryptonLabel()
        KryptonLabel3 = New Krypton.Toolkit.KryptonLabel()
        KryptonGroup2 = New Krypton.Toolkit.KryptonGroup()
        dGridTiers = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
        Selected = New DataGridViewCheckBoxColumn()
        colAction = New DataGridViewTextBoxColumn()
        colNomTiers = New DataGridViewTextBoxColumn()
        NumeroCheptel = New DataGridViewTextBoxColumn()
        Destinataire = New DataGridViewTextBoxColumn()
        RaisonSociale = New DataGridViewTextBoxColumn()
        colDateTitre = New DataGridViewTextBoxColumn()
        colLibelleNumeroTitre = New DataGridViewTextBoxColumn()
        colTypeFacture = New DataGridViewTextBoxColumn()
        colTotalTTC = New DataGridViewTextBoxColumn()
        colDateDerniereRelance = New DataGridViewTextBoxColumn()
        LibelleNiveauRelance = New DataGridViewTextBoxColumn()
        ResteAPayer = New DataGridViewTextBoxColumn()
        dBindTitres = New BindingSource(components)
        KryptonLabel5 = New Krypton.Toolkit.KryptonLabel()
        KryptonGroup3 = New Krypton.Toolkit.KryptonGroup()
        btnValiderMajTitres = New Krypton.Toolkit.KryptonButton()
        MultiSel_Liste = New GallaTor.Winforms.KryptonToolkit.Controls.MultiSelect()
        CType(KryptonGroup1, ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonGroup1.Panel, ComponentModel.ISupportInitialize).BeginInit()
        KryptonGroup1.Panel.SuspendLayout()
        CType(ctlComptabilite, ComponentModel.ISupportInitialize).BeginInit()
        CType(ctlFichierMuse, ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonGroup2, ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonGroup2.Panel, ComponentModel.ISupportInitialize).BeginInit()
        KryptonGroup2.Panel.SuspendLayout()
        CType(dGridTiers, ComponentModel.ISupportInitialize).BeginInit()
        CType(dBindTitres, ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonGroup3, ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonGroup3.Panel, ComponentModel.ISupportInitialize).BeginInit()
        KryptonGroup3.Panel.SuspendLayout()
        CType(MultiSel_Liste, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' KryptonLabel1
        ' 
        KryptonLabel1.Location = New Drawing.Point(9, 31)
        KryptonLabel1.Name = "KryptonLabel1"
        KryptonLabel1.Size = New Drawing.Size(96, 16)
        KryptonLabel1.TabIndex = 6
        KryptonLabel1.Values.Text = "Type d'extraction"
        ' 
        ' Btn_Fermer
        ' 
        Btn_Fermer.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Btn_Fermer.Location = New Drawing.Point(789, 3)
        Btn_Fermer.Name = "Btn_Fermer"
        Btn_Fermer.Size = New Drawing.Size(92, 25)
        Btn_Fermer.StateCommon.Content.Image.ImageH = Krypton.Toolkit.PaletteRelativeAlign.Near
        Btn_Fermer.StateCommon.Content.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Far
        Btn_Fermer.TabIndex = 2
        Btn_Fermer.Values.DropDownArrowColor = Drawing.Color.Empty
        Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), Drawing.Image)
        Btn_Fermer.Values.Text = "Fermer"
        ' 
        ' KryptonGroup1
        ' 
        KryptonGroup1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        KryptonGroup1.Location = New Drawing.Point(0, 86)
        KryptonGroup1.Name = "KryptonGroup1"
        ' 
        ' KryptonGroup1.Panel
        ' 
        KryptonGroup1.Panel.Controls.Add(btnReset)
        KryptonGroup1.Panel.Controls.Add(btnConfronter)
        KryptonGroup1.Panel.Controls.Add(ctlComptabilite)
        KryptonGroup1.Panel.Controls.Add(ctlFichierMuse)
        KryptonGroup1.Panel.Controls.Add(KryptonLabel2)
        KryptonGroup1.Size = New Drawing.Size(890, 95)
        KryptonGroup1.StateCommon.Border.DrawBorders = CType(((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right, Krypton.Toolkit.PaletteDrawBorders)
        KryptonGroup1.StateCommon.Border.Rounding = 7F
        KryptonGroup1.TabIndex = 0
        ' 
        ' btnReset
        ' 
        btnReset.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btnReset.Location = New Drawing.Point(731, 59)
        btnReset.Name = "btnReset"
        btnReset.Size = New Drawing.Size(147, 25)
        btnReset.StateCommon.Content.Image.ImageH = Krypton.Toolkit.PaletteRelativeAlign.Near
        btnReset.StateCommon.Content.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Far
        btnReset.TabIndex = 4
        btnReset.Values.DropDownArrowColor = Drawing.Color.Empty
        btnReset.Values.Image = CType(resources.GetObject("btnReset.Values.Image"), Drawing.Image)
        btnReset.Values.Text = "Réinitialiser la fenêtre"
        ' 
        ' btnConfronter
        ' 
        btnConfronter.Location = New Drawing.Point(6, 60)
        btnConfronter.Name = "btnConfronter"
        btnConfronter.Size = New Drawing.Size(226, 25)
        btnConfronter.StateCommon.Content.Image.ImageH = Krypton.Toolkit.PaletteRelativeAlign.Near
        btnConfronter.StateCommon.Content.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Far
        btnConfronter.TabIndex = 3
        btnConfronter.Values.DropDownArrowColor = Drawing.Color.Empty
        btnConfronter.Values.Image = CType(resources.GetObject("btnConfronter.Values.Image"), Drawing.Image)
        btnConfronter.Values.Text = "Confronter et analyser les données"
        ' 
        ' ctlComptabilite
        ' 
        ctlComptabilite.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        ctlComptabilite.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Inherit
        ctlComptabilite.Comptabilite = Nothing
        ctlComptabilite.Font = New Drawing.Font("Arial", 8.25F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        ctlComptabilite.LoadMode = Facturation.Winforms.KryptonToolkit.Controls.ComptabiliteSelectorLoadMode.UtiliserContexteSecuriteAvecMuse
        ctlComptabilite.Location = New Drawing.Point(546, 32)
        ctlComptabilite.Name = "ctlComptabilite"
        ctlComptabilite.Size = New Drawing.Size(332, 19)
        ctlComptabilite.TabIndex = 2
        ' 
        ' ctlFichierMuse
        ' 
        ctlFichierMuse.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        ctlFichierMuse.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Inherit
        ctlFichierMuse.Font = New Drawing.Font("Arial", 8.25F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        ctlFichierMuse.LabelText = "Fichier de restes Muse à charger"
        ctlFichierMuse.Location = New Drawing.Point(6, 32)
        ctlFichierMuse.Name = "ctlFichierMuse"
        ctlFichierMuse.Size = New Drawing.Size(540, 19)
        ctlFichierMuse.TabIndex = 1
        ' 
        ' KryptonLabel2
        ' 
        KryptonLabel2.LabelStyle = Krypton.Toolkit.LabelStyle.AlternatePanel
        KryptonLabel2.Location = New Drawing.Point(3, 3)
        KryptonLabel2.Name = "KryptonLabel2"
        KryptonLabel2.Size = New Drawing.Size(471, 24)
        KryptonLabel2.TabIndex = 0
        KryptonLabel2.Values.Text = "Sélection du fichier Muse et de la comptabilité concernée"
        ' 
        ' KryptonLabel3
        ' 
        KryptonLabel3.LabelStyle = Krypton.Toolkit.LabelStyle.AlternatePanel
        KryptonLabel3.Location = New Drawing.Point(3, 3)
        KryptonLabel3.Name = "KryptonLabel3"
        KryptonLabel3.Size = New Drawing.Size(316, 24)
        KryptonLabel3.TabIndex = 0
        KryptonLabel3.Values.Text = "Paramètres de sélection des cheptels"
        ' 
        ' KryptonGroup2
        ' 
        KryptonGroup2.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        KryptonGroup2.Location = New Drawing.Point(0, 187)
        KryptonGroup2.Name = "KryptonGroup2"
        ' 
        ' KryptonGroup2.Panel
        ' 
        KryptonGroup2.Panel.Controls.Add(dGridTiers)
        KryptonGroup2.Panel.Controls.Add(KryptonLabel5)
        KryptonGroup2.Size = New Drawing.Size(890, 364)
        KryptonGroup2.StateCommon.Border.DrawBorders = CType(((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right, Krypton.Toolkit.PaletteDrawBorders)
        KryptonGroup2.StateCommon.Border.Rounding = 7F
        KryptonGroup2.TabIndex = 1
        ' 
        ' dGridTiers
        ' 
        dGridTiers.AllowUserToAddRows = False
        dGridTiers.AllowUserToDeleteRows = False
        dGridTiers.AllowUserToResizeRows = False
        DataGridViewCellStyle_Left.BackColor = Drawing.Color.White
        DataGridViewCellStyle_Left.SelectionBackColor = Drawing.Color.FromArgb(CByte(49), CByte(105), CByte(198))
        DataGridViewCellStyle_Left.SelectionForeColor = Drawing.Color.White
        dGridTiers.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle_Left
        dGridTiers.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dGridTiers.AutoGenerateColumns = False
        dGridTiers.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        dGridTiers.BorderStyle = BorderStyle.None
        dGridTiers.Columns.AddRange(New DataGridViewColumn() {Selected, colAction, colNomTiers, NumeroCheptel, Destinataire, RaisonSociale, colDateTitre, colLibelleNumeroTitre, colTypeFacture, colTotalTTC, colDateDerniereRelance, LibelleNiveauRelance, ResteAPayer})
        dGridTiers.DataSource = dBindTitres
        dGridTiers.DisableContextMenu = False
        dGridTiers.DisableTopLeftMenu = False
        dGridTiers.Location = New Drawing.Point(6, 33)
        dGridTiers.Name = "dGridTiers"
        dGridTiers.RowHeadersWidth = 20
        dGridTiers.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dGridTiers.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dGridTiers.Size = New Drawing.Size(872, 322)
        dGridTiers.TabIndex = 1
        ' 
        ' Selected
        ' 
        Selected.DataPropertyName = "Selected"
        Selected.HeaderText = "*"
        Selected.Name = "Selected"
        Selected.Width = 21
        ' 
        ' colAction
        ' 
        colAction.DataPropertyName = "LibelleAction"
        colAction.HeaderText = "Action de mise à jour"
        colAction.Name = "colAction"
        colAction.ReadOnly = True
        colAction.Width = 134
        ' 
        ' colNomTiers
        ' 
        colNomTiers.DataPropertyName = "CodeTiers"
        colNomTiers.HeaderText = "Tiers"
        colNomTiers.Name = "colNomTiers"
        colNomTiers.ReadOnly = True
        colNomTiers.Width = 59
        ' 
        ' NumeroCheptel
        ' 
        NumeroCheptel.DataPropertyName = "FirstFactureNumeroCheptel"
        NumeroCheptel.HeaderText = "Cheptel"
        NumeroCheptel.Name = "NumeroCheptel"
        NumeroCheptel.Width = 72
        ' 
        ' Destinataire
        ' 
        Destinataire.DataPropertyName = "FirstFactureDenominationTiers"
        Destinataire.HeaderText = "Nom tiers"
        Destinataire.Name = "Destinataire"
        Destinataire.Width = 80
        ' 
        ' RaisonSociale
        ' 
        RaisonSociale.DataPropertyName = "FirstFactureLibelleTypePrestation"
        RaisonSociale.HeaderText = "Prestation"
        RaisonSociale.Name = "RaisonSociale"
        RaisonSociale.Width = 83
        ' 
        ' colDateTitre
        ' 
        colDateTitre.DataPropertyName = "DateTitre"
        colDateTitre.HeaderText = "Dt. Titre"
        colDateTitre.Name = "colDateTitre"
        colDateTitre.ReadOnly = True
        colDateTitre.Width = 74
        ' 
        ' colLibelleNumeroTitre
        ' 
        colLibelleNumeroTitre.DataPropertyName = "Lettrage"
        colLibelleNumeroTitre.HeaderText = "N° Titre"
        colLibelleNumeroTitre.Name = "colLibelleNumeroTitre"
        colLibelleNumeroTitre.ReadOnly = True
        colLibelleNumeroTitre.Width = 72
        ' 
        ' colTypeFacture
        ' 
        colTypeFacture.DataPropertyName = "LibelleTypeFacture"
        colTypeFacture.HeaderText = "Type fact."
        colTypeFacture.Name = "colTypeFacture"
        colTypeFacture.ReadOnly = True
        colTypeFacture.Width = 84
        ' 
        ' colTotalTTC
        ' 
        colTotalTTC.DataPropertyName = "MontantTtc"
        DataGridViewCellStyle_Right_Euros.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle_Right_Euros.Format = "C2"
        colTotalTTC.DefaultCellStyle = DataGridViewCellStyle_Right_Euros
        colTotalTTC.HeaderText = "Tot. TTC"
        colTotalTTC.Name = "colTotalTTC"
        colTotalTTC.ReadOnly = True
        colTotalTTC.Width = 79
        ' 
        ' colDateDerniereRelance
        ' 
        colDateDerniereRelance.DataPropertyName = "DateDerniereRelance"
        colDateDerniereRelance.HeaderText = "Dt. dern. relance"
        colDateDerniereRelance.Name = "colDateDerniereRelance"
        colDateDerniereRelance.ReadOnly = True
        colDateDerniereRelance.Width = 115
        ' 
        ' LibelleNiveauRelance
        ' 
        LibelleNiveauRelance.DataPropertyName = "LibelleNiveauRelance"
        LibelleNiveauRelance.HeaderText = "Niveau relance"
        LibelleNiveauRelance.Name = "LibelleNiveauRelance"
        LibelleNiveauRelance.Width = 108
        ' 
        ' ResteAPayer
        ' 
        ResteAPayer.DataPropertyName = "ResteAPayer"
        DataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "C2"
        ResteAPayer.DefaultCellStyle = DataGridViewCellStyle1
        ResteAPayer.HeaderText = "Reste à payer"
        ResteAPayer.Name = "ResteAPayer"
        ResteAPayer.Width = 102
        ' 
        ' dBindTitres
        ' 
        dBindTitres.AllowNew = False
        dBindTitres.DataSource = GetType(Objets.TitreMuse)
        ' 
        ' KryptonLabel5
        ' 
        KryptonLabel5.LabelStyle = Krypton.Toolkit.LabelStyle.AlternatePanel
        KryptonLabel5.Location = New Drawing.Point(3, 3)
        KryptonLabel5.Name = "KryptonLabel5"
        KryptonLabel5.Size = New Drawing.Size(251, 24)
        KryptonLabel5.TabIndex = 0
        KryptonLabel5.Values.Text = "Liste des titres à mettre à jour"
        ' 
        ' KryptonGroup3
        ' 
        KryptonGroup3.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        KryptonGroup3.Location = New Drawing.Point(0, 557)
        KryptonGroup3.Name = "KryptonGroup3"
        ' 
        ' KryptonGroup3.Panel
        ' 
        KryptonGroup3.Panel.Controls.Add(btnValiderMajTitres)
        KryptonGroup3.Panel.Controls.Add(MultiSel_Liste)
        KryptonGroup3.Panel.Controls.Add(Btn_Fermer)
        KryptonGroup3.Size = New Drawing.Size(890, 37)
        KryptonGroup3.StateCommon.Border.DrawBorders = CType(((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right, Krypton.Toolkit.PaletteDrawBorders)
        KryptonGroup3.StateCommon.Border.Rounding = 7F
        KryptonGroup3.TabIndex = 2
        ' 
        ' btnValiderMajTitres
        ' 
        btnValiderMajTitres.Anchor = AnchorStyles.Top
        btnValiderMajTitres.Location = New Drawing.Point(303, 3)
        btnValiderMajTitres.Name = "btnValiderMajTitres"
        btnValiderMajTitres.Size = New Drawing.Size(278, 25)
        btnValiderMajTitres.StateCommon.Content.Image.ImageH = Krypton.Toolkit.PaletteRelativeAlign.Near
        btnValiderMajTitres.StateCommon.Content.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Far
        btnValiderMajTitres.TabIndex = 0
        btnValiderMajTitres.Values.DropDownArrowColor = Drawing.Color.Empty
        btnValiderMajTitres.Values.Image = CType(resources.GetObject("btnValiderMajTitres.Values.Image"), Drawing.Image)
        btnValiderMajTitres.Values.Text = "Valider la mise à jour des titres sélectionnés"
        ' 
        ' MultiSel_Liste
        ' 
        MultiSel_Liste.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        MultiSel_Liste.Location = New Drawing.Point(6, 3)
        MultiSel_Liste.Margin = New Padding(0)
        MultiSel_Liste.MaximumSize = New Drawing.Size(50, 23)
        MultiSel_Liste.MinimumSize = New Drawing.Size(50, 23)
        MultiSel_Liste.Name = "MultiSel_Liste"
        MultiSel_Liste.Size = New Drawing.Size(50, 23)
        MultiSel_Liste.TabIndex = 1
        ' 
        ' MajRestesMuse
        ' 
        AutoScaleDimensions = New Drawing.SizeF(6F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        BanniereImage = CType(resources.GetObject("$this.BanniereImage"), Drawing.Image)
        BanniereTexte = "Cet écran permet de mettre à jour l'état de paiement des titres gérés dans Muse dans la base de données de facturation des services."
        BanniereTitre = "Mise à jour des paiements des titres à partir de l'état des restes de Muse"
        ClientSize = New Drawing.Size(890, 619)
        Controls.Add(KryptonGroup3)
        Controls.Add(KryptonGroup2)
        Controls.Add(KryptonGroup1)
        Icon = CType(resources.GetObject("$this.Icon"), Drawing.Icon)
        MinimumSize = New Drawing.Size(514, 359)
        Name = "MajRestesMuse"
        ShowBanniere = True
        ShowStatusStrip = True
        Text = "Mise à jour des paiements de titres - Etat des restes Muse"
        Controls.SetChildIndex(KryptonGroup1, 0)
        Controls.SetChildIndex(KryptonGroup2, 0)
        Controls.SetChildIndex(KryptonGroup3, 0)
        CType(KryptonGroup1.Panel, ComponentModel.ISupportInitialize).EndInit()
        KryptonGroup1.Panel.ResumeLayout(False)
        KryptonGroup1.Panel.PerformLayout()
        CType(KryptonGroup1, ComponentModel.ISupportInitialize).EndInit()
        CType(ctlComptabilite, ComponentModel.ISupportInitialize).EndInit()
        CType(ctlFichierMuse, ComponentModel.ISupportInitialize).EndInit()
        CType(KryptonGroup2.Panel, ComponentModel.ISupportInitialize).EndInit()
        KryptonGroup2.Panel.ResumeLayout(False)
        KryptonGroup2.Panel.PerformLayout()
        CType(KryptonGroup2, ComponentModel.ISupportInitialize).EndInit()
        CType(dGridTiers, ComponentModel.ISupportInitialize).EndInit()
        CType(dBindTitres, ComponentModel.ISupportInitialize).EndInit()
        CType(KryptonGroup3.Panel, ComponentModel.ISupportInitialize).EndInit()
        KryptonGroup3.Panel.ResumeLayout(False)
        CType(KryptonGroup3, ComponentModel.ISupportInitialize).EndInit()
        CType(MultiSel_Liste, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
    Private WithEvents KryptonGroup1 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel2 As Krypton.Toolkit.KryptonLabel
    Private WithEvents KryptonLabel3 As Krypton.Toolkit.KryptonLabel
    Private WithEvents KryptonGroup2 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel5 As Krypton.Toolkit.KryptonLabel
    Private WithEvents KryptonGroup3 As Krypton.Toolkit.KryptonGroup
    Private WithEvents dGridTiers As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Private WithEvents dBindTitres As BindingSource
    Private WithEvents MultiSel_Liste As GallaTor.Winforms.KryptonToolkit.Controls.MultiSelect
    Private WithEvents btnConfronter As Krypton.Toolkit.KryptonButton
    Private WithEvents ctlFichierMuse As GallaTor.Winforms.KryptonToolkit.Controls.LabeledOpenFileTextBox
    Private WithEvents ctlComptabilite As Facturation.Winforms.KryptonToolkit.Controls.ComptabiliteSelector
    Private WithEvents btnValiderMajTitres As Krypton.Toolkit.KryptonButton
    Private WithEvents btnReset As Krypton.Toolkit.KryptonButton
    Private WithEvents Selected As DataGridViewCheckBoxColumn
    Private WithEvents colAction As DataGridViewTextBoxColumn
    Private WithEvents colNomTiers As DataGridViewTextBoxColumn
    Private WithEvents NumeroCheptel As DataGridViewTextBoxColumn
    Private WithEvents Destinataire As DataGridViewTextBoxColumn
    Private WithEvents RaisonSociale As DataGridViewTextBoxColumn
    Private WithEvents colDateTitre As DataGridViewTextBoxColumn
    Private WithEvents colLibelleNumeroTitre As DataGridViewTextBoxColumn
    Private WithEvents colTypeFacture As DataGridViewTextBoxColumn
    Private WithEvents colTotalTTC As DataGridViewTextBoxColumn
    Private WithEvents colDateDerniereRelance As DataGridViewTextBoxColumn
    Private WithEvents LibelleNiveauRelance As DataGridViewTextBoxColumn
    Private WithEvents ResteAPayer As DataGridViewTextBoxColumn
    Private WithEvents KryptonLabel1 As Krypton.Toolkit.KryptonLabel
End Class
End Namespace
