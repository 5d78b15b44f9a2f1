Namespace Forms.Parametres
Partial Class ParamTarif
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ParamTarif))
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Annee = New DataGridViewTextBoxColumn()
        Type = New DataGridViewTextBoxColumn()
        Montant = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn1 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn2 = New DataGridViewTextBoxColumn()
        Btn_Imprimer = New Krypton.Toolkit.KryptonButton()
        Btn_Fermer = New Krypton.Toolkit.KryptonButton()
        dGrid_TarifArticle = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
        Col_Libelle = New DataGridViewTextBoxColumn()
        Col_MontantUnitHT = New DataGridViewTextBoxColumn()
        Col_TauxTVA = New DataGridViewTextBoxColumn()
        LibelleCompletTva = New DataGridViewTextBoxColumn()
        Col_DtDebValidite = New DataGridViewTextBoxColumn()
        Col_DtFinValidite = New DataGridViewTextBoxColumn()
        colRemisable = New DataGridViewCheckBoxColumn()
        colCompteNumCompte = New DataGridViewTextBoxColumn()
        colCompteReferenceComptaAnalytique = New DataGridViewTextBoxColumn()
        IdentifiantTechnique = New DataGridViewTextBoxColumn()
        colRythmeFacturationLibelle = New DataGridViewTextBoxColumn()
        dBind_Tarif = New BindingSource(components)
        Btn_NewTarif = New Krypton.Toolkit.KryptonButton()
        Btn_EffacerTarif = New Krypton.Toolkit.KryptonButton()
        Btn_ModifierTarif = New Krypton.Toolkit.KryptonButton()
        Btn_SupprimerTarif = New Krypton.Toolkit.KryptonButton()
        Btn_AjouterTarif = New Krypton.Toolkit.KryptonButton()
        Txt_MontantUnitHT = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        dBind_ModifTarif = New BindingSource(components)
        Txt_TauxTVA = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Txt_Libelle = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        TableLayoutPanel1 = New TableLayoutPanel()
        KryptonGroup1 = New Krypton.Toolkit.KryptonGroup()
        ctlOrg_Organisme = New Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector()
        KryptonLabel1 = New Krypton.Toolkit.KryptonLabel()
        KryptonSplitContainer1 = New Krypton.Toolkit.KryptonSplitContainer()
        KryptonSplitContainer2 = New Krypton.Toolkit.KryptonSplitContainer()
        KryptonGroup3 = New Krypton.Toolkit.KryptonGroup()
        btnReconduireTout = New Krypton.Toolkit.KryptonButton()
        ckShowHiddenCategories = New Krypton.Toolkit.KryptonCheckBox()
        Btn_NewCategorie = New Krypton.Toolkit.KryptonButton()
        KryptonLabel3 = New Krypton.Toolkit.KryptonLabel()
        Btn_EffacerCategorie = New Krypton.Toolkit.KryptonButton()
        dGrid_CategorieArticle = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
        Col_IDCategorie = New DataGridViewTextBoxColumn()
        Col_LibCategorie = New DataGridViewTextBoxColumn()
        dBind_Categorie = New BindingSource(components)
        Btn_ModifierCategorie = New Krypton.Toolkit.KryptonButton()
        Txt_IDCategorie = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        dBind_ModifCategorie = New BindingSource(components)
        Btn_SupprimerCategorie = New Krypton.Toolkit.KryptonButton()
        Txt_LibCategorie = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Btn_AjouterCategorie = New Krypton.Toolkit.KryptonButton()
        KryptonGroup4 = New Krypton.Toolkit.KryptonGroup()
        btnReconduireCategorie = New Krypton.Toolkit.KryptonButton()
        ckShowHiddenReferences = New Krypton.Toolkit.KryptonCheckBox()
        txtRefFournisseur = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        dBind_ModifReference = New BindingSource(components)
        cmbOffreService = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        ckEstArticleCotisation = New Krypton.Toolkit.KryptonCheckBox()
        txtCodeExterne = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        cmbTypeSpecial = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        Btn_NewReference = New Krypton.Toolkit.KryptonButton()
        KryptonLabel4 = New Krypton.Toolkit.KryptonLabel()
        Btn_EffacerReference = New Krypton.Toolkit.KryptonButton()
        dGrid_ReferenceArticle = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
        colIDReference = New DataGridViewTextBoxColumn()
        colLibReference = New DataGridViewTextBoxColumn()
        colEstCVO = New Krypton.Toolkit.KryptonDataGridViewTextBoxColumn()
        colCodeExterne = New DataGridViewTextBoxColumn()
        colEstArticleCotisation = New DataGridViewCheckBoxColumn()
        colOffreServiceIntitule = New DataGridViewTextBoxColumn()
        colReferenceFournisseur = New DataGridViewTextBoxColumn()
        dBind_Reference = New BindingSource(components)
        Btn_ModifierReference = New Krypton.Toolkit.KryptonButton()
        Txt_LibReference = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Btn_SupprimerReference = New Krypton.Toolkit.KryptonButton()
        Txt_IDReference = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Btn_AjouterReference = New Krypton.Toolkit.KryptonButton()
        KryptonGroup2 = New Krypton.Toolkit.KryptonGroup()
        btnReconduireTarif = New Krypton.Toolkit.KryptonButton()
        btnLinkOctagri = New Krypton.Toolkit.KryptonButton()
        cmbRythmeFacturation = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        cmbSecteurTva = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        cmbSectionAnalytique = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        cmbCompteBugetaire = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        ckEstRemisable = New Krypton.Toolkit.KryptonCheckBox()
        lblIdTarif = New Krypton.Toolkit.KryptonLabel()
        DtPick_DtFinValidite = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
        DtPick_DtDebValidite = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
        KryptonLabel2 = New Krypton.Toolkit.KryptonLabel()
        CType(dGrid_TarifArticle, ComponentModel.ISupportInitialize).BeginInit()
        CType(dBind_Tarif, ComponentModel.ISupportInitialize).BeginInit()
        CType(Txt_MontantUnitHT, ComponentModel.ISupportInitialize).BeginInit()
        CType(dBind_ModifTarif, ComponentModel.ISupportInitialize).BeginInit()
        CType(Txt_TauxTVA, ComponentModel.ISupportInitialize).BeginInit()
        CType(Txt_Libelle, ComponentModel.ISupportInitialize).BeginInit()
        TableLayoutPanel1.SuspendLayout()
        CType(KryptonGroup1, ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonGroup1.Panel, ComponentModel.ISupportInitialize).BeginInit()
        KryptonGroup1.Panel.SuspendLayout()
        CType(ctlOrg_Organisme, ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonSplitContainer1, ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonSplitContainer1.Panel1, ComponentModel.ISupportInitialize).BeginInit()
        KryptonSplitContainer1.Panel1.SuspendLayout()
        CType(KryptonSplitContainer1.Panel2, ComponentModel.ISupportInitialize).BeginInit()
        KryptonSplitContainer1.Panel2.SuspendLayout()
        CType(KryptonSplitContainer2, ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonSplitContainer2.Panel1, ComponentModel.ISupportInitialize).BeginInit()
        KryptonSplitContainer2.Panel1.SuspendLayout()
        CType(KryptonSplitContainer2.Panel2, ComponentModel.ISupportInitialize).BeginInit()
        KryptonSplitContainer2.Panel2.SuspendLayout()
        CType(KryptonGroup3, ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonGroup3.Panel, ComponentModel.ISupportInitialize).BeginInit()
        KryptonGroup3.Panel.SuspendLayout()
        CType(dGrid_CategorieArticle, ComponentModel.ISupportInitialize).BeginInit()
        CType(dBind_Categorie, ComponentModel.ISupportInitialize).BeginInit()
        CType(Txt_IDCategorie, ComponentModel.ISupportInitialize).BeginInit()
        CType(dBind_ModifCategorie, ComponentModel.ISupportInitialize).BeginInit()
        CType(Txt_LibCategorie, ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonGroup4, ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonGroup4.Panel, ComponentModel.ISupportInitialize).BeginInit()
        KryptonGroup4.Panel.SuspendLayout()
        CType(txtRefFournisseur, ComponentModel.ISupportInitialize).BeginInit()
        CType(dBind_ModifReference, ComponentModel.ISupportInitialize).BeginInit()
        CType(cmbOffreService, ComponentModel.ISupportInitialize).BeginInit()
        CType(txtCodeExterne, ComponentModel.ISupportInitialize).BeginInit()
        CType(cmbTypeSpecial, ComponentModel.ISupportInitialize).BeginInit()
        CType(dGrid_ReferenceArticle, ComponentModel.ISupportInitialize).BeginInit()
        CType(dBind_Reference, ComponentModel.ISupportInitialize).BeginInit()
        CType(Txt_LibReference, ComponentModel.ISupportInitialize).BeginInit()
        CType(Txt_IDReference, ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonGroup2, ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonGroup2.Panel, ComponentModel.ISupportInitialize).BeginInit()
        KryptonGroup2.Panel.SuspendLayout()
        CType(cmbRythmeFacturation, ComponentModel.ISupportInitialize).BeginInit()
        CType(cmbSecteurTva, ComponentModel.ISupportInitialize).BeginInit()
        CType(cmbSectionAnalytique, ComponentModel.ISupportInitialize).BeginInit()
        CType(cmbCompteBugetaire, ComponentModel.ISupportInitialize).BeginInit()
        CType(DtPick_DtFinValidite, ComponentModel.ISupportInitialize).BeginInit()
        CType(DtPick_DtDebValidite, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' Annee
        ' 
        Annee.HeaderText = "An."
        Annee.Name = "Annee"
        Annee.ReadOnly = True
        Annee.Width = 40
        ' 
        ' Type
        ' 
        Type.HeaderText = "Type"
        Type.Name = "Type"
        Type.ReadOnly = True
        ' 
        ' Montant
        ' 
        Montant.HeaderText = "Mont."
        Montant.Name = "Montant"
        Montant.ReadOnly = True
        ' 
        ' DataGridViewTextBoxColumn1
        ' 
        DataGridViewTextBoxColumn1.DataPropertyName = "Parent"
        DataGridViewTextBoxColumn1.HeaderText = "Parent"
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        ' 
        ' DataGridViewTextBoxColumn2
        ' 
        DataGridViewTextBoxColumn2.DataPropertyName = "Parent"
        DataGridViewTextBoxColumn2.HeaderText = "Parent"
        DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        ' 
        ' Btn_Imprimer
        ' 
        Btn_Imprimer.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Btn_Imprimer.Location = New Point(791, 28)
        Btn_Imprimer.Name = "Btn_Imprimer"
        Btn_Imprimer.Size = New Size(172, 30)
        Btn_Imprimer.TabIndex = 2
        Btn_Imprimer.Values.DropDownArrowColor = Color.Empty
        Btn_Imprimer.Values.Image = CType(resources.GetObject("Btn_Imprimer.Values.Image"), Drawing.Image)
        Btn_Imprimer.Values.Text = "Imprimer la liste des tarifs"
        ' 
        ' Btn_Fermer
        ' 
        Btn_Fermer.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Btn_Fermer.Location = New Point(969, 28)
        Btn_Fermer.Name = "Btn_Fermer"
        Btn_Fermer.Size = New Size(70, 30)
        Btn_Fermer.TabIndex = 3
        Btn_Fermer.Values.DropDownArrowColor = Color.Empty
        Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), Drawing.Image)
        Btn_Fermer.Values.Text = "Fermer"
        ' 
        ' dGrid_TarifArticle
        ' 
        dGrid_TarifArticle.AllowUserToAddRows = False
        dGrid_TarifArticle.AllowUserToDeleteRows = False
        dGrid_TarifArticle.AllowUserToResizeColumns = False
        dGrid_TarifArticle.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = Color.White
        DataGridViewCellStyle1.SelectionBackColor = Color.FromArgb(CByte(49), CByte(105), CByte(198))
        DataGridViewCellStyle1.SelectionForeColor = Color.White
        dGrid_TarifArticle.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        dGrid_TarifArticle.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dGrid_TarifArticle.AutoGenerateColumns = False
        dGrid_TarifArticle.BorderStyle = BorderStyle.None
        dGrid_TarifArticle.Columns.AddRange(New DataGridViewColumn() {Col_Libelle, Col_MontantUnitHT, Col_TauxTVA, LibelleCompletTva, Col_DtDebValidite, Col_DtFinValidite, colRemisable, colCompteNumCompte, colCompteReferenceComptaAnalytique, IdentifiantTechnique, colRythmeFacturationLibelle})
        dGrid_TarifArticle.DataSource = dBind_Tarif
        dGrid_TarifArticle.DisableContextMenu = False
        dGrid_TarifArticle.DisableTopLeftMenu = False
        dGrid_TarifArticle.Location = New Point(11, 33)
        dGrid_TarifArticle.Name = "dGrid_TarifArticle"
        dGrid_TarifArticle.ReadOnly = True
        dGrid_TarifArticle.RowHeadersWidth = 20
        dGrid_TarifArticle.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dGrid_TarifArticle.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dGrid_TarifArticle.Size = New Size(1020, 153)
        dGrid_TarifArticle.TabIndex = 1
        ' 
        ' Col_Libelle
        ' 
        Col_Libelle.DataPropertyName = "Libelle"
        Col_Libelle.HeaderText = "Libellé"
        Col_Libelle.Name = "Col_Libelle"
        Col_Libelle.ReadOnly = True
        Col_Libelle.Width = 250
        ' 
        ' Col_MontantUnitHT
        ' 
        Col_MontantUnitHT.DataPropertyName = "MontantUnitHT"
        DataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Format = "C4"
        Col_MontantUnitHT.DefaultCellStyle = DataGridViewCellStyle2
        Col_MontantUnitHT.HeaderText = "Tarif HT"
        Col_MontantUnitHT.Name = "Col_MontantUnitHT"
        Col_MontantUnitHT.ReadOnly = True
        Col_MontantUnitHT.Resizable = DataGridViewTriState.[False]
        Col_MontantUnitHT.Width = 80
        ' 
        ' Col_TauxTVA
        ' 
        Col_TauxTVA.DataPropertyName = "TauxTva"
        DataGridViewCellStyle3.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Format = "P2"
        Col_TauxTVA.DefaultCellStyle = DataGridViewCellStyle3
        Col_TauxTVA.HeaderText = "Tx. TVA"
        Col_TauxTVA.Name = "Col_TauxTVA"
        Col_TauxTVA.ReadOnly = True
        Col_TauxTVA.Resizable = DataGridViewTriState.[False]
        Col_TauxTVA.Width = 70
        ' 
        ' LibelleCompletTva
        ' 
        LibelleCompletTva.DataPropertyName = "LibelleCompletTva"
        DataGridViewCellStyle4.Alignment = DataGridViewContentAlignment.MiddleCenter
        LibelleCompletTva.DefaultCellStyle = DataGridViewCellStyle4
        LibelleCompletTva.HeaderText = "Sect. TVA"
        LibelleCompletTva.Name = "LibelleCompletTva"
        LibelleCompletTva.ReadOnly = True
        LibelleCompletTva.Width = 200
        ' 
        ' Col_DtDebValidite
        ' 
        Col_DtDebValidite.DataPropertyName = "DateDebutValidite"
        DataGridViewCellStyle5.Alignment = DataGridViewContentAlignment.MiddleCenter
        Col_DtDebValidite.DefaultCellStyle = DataGridViewCellStyle5
        Col_DtDebValidite.HeaderText = "Valide du"
        Col_DtDebValidite.Name = "Col_DtDebValidite"
        Col_DtDebValidite.ReadOnly = True
        Col_DtDebValidite.Resizable = DataGridViewTriState.[False]
        Col_DtDebValidite.Width = 90
        ' 
        ' Col_DtFinValidite
        ' 
        Col_DtFinValidite.DataPropertyName = "DateFinValidite"
        DataGridViewCellStyle6.Alignment = DataGridViewContentAlignment.MiddleCenter
        Col_DtFinValidite.DefaultCellStyle = DataGridViewCellStyle6
        Col_DtFinValidite.HeaderText = "jusqu'au"
        Col_DtFinValidite.Name = "Col_DtFinValidite"
        Col_DtFinValidite.ReadOnly = True
        Col_DtFinValidite.Resizable = DataGridViewTriState.[False]
        Col_DtFinValidite.Width = 90
        ' 
        ' colRemisable
        ' 
        colRemisable.DataPropertyName = "Remisable"
        colRemisable.HeaderText = "Remis."
        colRemisable.Name = "colRemisable"
        colRemisable.ReadOnly = True
        colRemisable.Width = 60
        ' 
        ' colCompteNumCompte
        ' 
        colCompteNumCompte.DataPropertyName = "NumeroCompteBudgetaire"
        colCompteNumCompte.HeaderText = "Compte"
        colCompteNumCompte.Name = "colCompteNumCompte"
        colCompteNumCompte.ReadOnly = True
        colCompteNumCompte.Width = 80
        ' 
        ' colCompteReferenceComptaAnalytique
        ' 
        colCompteReferenceComptaAnalytique.DataPropertyName = "NumeroCompteAnalytique"
        colCompteReferenceComptaAnalytique.HeaderText = "Analyt."
        colCompteReferenceComptaAnalytique.Name = "colCompteReferenceComptaAnalytique"
        colCompteReferenceComptaAnalytique.ReadOnly = True
        ' 
        ' IdentifiantTechnique
        ' 
        IdentifiantTechnique.DataPropertyName = "IdentifiantTechnique"
        DataGridViewCellStyle7.Alignment = DataGridViewContentAlignment.MiddleCenter
        IdentifiantTechnique.DefaultCellStyle = DataGridViewCellStyle7
        IdentifiantTechnique.HeaderText = "Identifiant technique"
        IdentifiantTechnique.Name = "IdentifiantTechnique"
        IdentifiantTechnique.ReadOnly = True
        IdentifiantTechnique.Width = 150
        ' 
        ' colRythmeFacturationLibelle
        ' 
        colRythmeFacturationLibelle.DataPropertyName = "RythmeFacturationLibelle"
        colRythmeFacturationLibelle.HeaderText = "Rythme Fact."
        colRythmeFacturationLibelle.Name = "colRythmeFacturationLibelle"
        colRythmeFacturationLibelle.ReadOnly = True
        colRythmeFacturationLibelle.ToolTipText = "Rythme de facturation"
        ' 
        ' dBind_Tarif
        ' 
        dBind_Tarif.AllowNew = False
        dBind_Tarif.DataSource = GetType(Objets.TarifArticle)
        ' 
        ' Btn_NewTarif
        ' 
        Btn_NewTarif.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Btn_NewTarif.Location = New Point(11, 271)
        Btn_NewTarif.Name = "Btn_NewTarif"
        Btn_NewTarif.Size = New Size(83, 26)
        Btn_NewTarif.TabIndex = 2
        Btn_NewTarif.Values.DropDownArrowColor = Color.Empty
        Btn_NewTarif.Values.Image = CType(resources.GetObject("Btn_NewTarif.Values.Image"), Drawing.Image)
        Btn_NewTarif.Values.Text = "Nouveau"
        ' 
        ' Btn_EffacerTarif
        ' 
        Btn_EffacerTarif.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Btn_EffacerTarif.Enabled = False
        Btn_EffacerTarif.Location = New Point(100, 271)
        Btn_EffacerTarif.Name = "Btn_EffacerTarif"
        Btn_EffacerTarif.Size = New Size(94, 26)
        Btn_EffacerTarif.TabIndex = 16
        Btn_EffacerTarif.Values.DropDownArrowColor = Color.Empty
        Btn_EffacerTarif.Values.Image = CType(resources.GetObject("Btn_EffacerTarif.Values.Image"), Drawing.Image)
        Btn_EffacerTarif.Values.Text = "Réinitialiser"
        ' 
        ' Btn_ModifierTarif
        ' 
        Btn_ModifierTarif.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Btn_ModifierTarif.Enabled = False
        Btn_ModifierTarif.Location = New Point(757, 271)
        Btn_ModifierTarif.Name = "Btn_ModifierTarif"
        Btn_ModifierTarif.Size = New Size(134, 26)
        Btn_ModifierTarif.TabIndex = 15
        Btn_ModifierTarif.Values.DropDownArrowColor = Color.Empty
        Btn_ModifierTarif.Values.Image = CType(resources.GetObject("Btn_ModifierTarif.Values.Image"), Drawing.Image)
        Btn_ModifierTarif.Values.Text = "Modifier tarification"
        ' 
        ' Btn_SupprimerTarif
        ' 
        Btn_SupprimerTarif.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Btn_SupprimerTarif.Enabled = False
        Btn_SupprimerTarif.Location = New Point(897, 271)
        Btn_SupprimerTarif.Name = "Btn_SupprimerTarif"
        Btn_SupprimerTarif.Size = New Size(134, 26)
        Btn_SupprimerTarif.TabIndex = 17
        Btn_SupprimerTarif.Values.DropDownArrowColor = Color.Empty
        Btn_SupprimerTarif.Values.Image = CType(resources.GetObject("Btn_SupprimerTarif.Values.Image"), Drawing.Image)
        Btn_SupprimerTarif.Values.Text = "Supprimer tarification"
        ' 
        ' Btn_AjouterTarif
        ' 
        Btn_AjouterTarif.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Btn_AjouterTarif.Enabled = False
        Btn_AjouterTarif.Location = New Point(617, 271)
        Btn_AjouterTarif.Name = "Btn_AjouterTarif"
        Btn_AjouterTarif.Size = New Size(134, 26)
        Btn_AjouterTarif.TabIndex = 14
        Btn_AjouterTarif.Values.DropDownArrowColor = Color.Empty
        Btn_AjouterTarif.Values.Image = CType(resources.GetObject("Btn_AjouterTarif.Values.Image"), Drawing.Image)
        Btn_AjouterTarif.Values.Text = "Ajouter tarification"
        ' 
        ' Txt_MontantUnitHT
        ' 
        Txt_MontantUnitHT.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Txt_MontantUnitHT.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Txt_MontantUnitHT.DataBindings.Add(New Binding("Text", dBind_ModifTarif, "MontantUnitHT", True))
        Txt_MontantUnitHT.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Txt_MontantUnitHT.LabelText = "Montant Unit HT"
        Txt_MontantUnitHT.Location = New Point(698, 192)
        Txt_MontantUnitHT.MaxLength = 32767
        Txt_MontantUnitHT.Name = "Txt_MontantUnitHT"
        Txt_MontantUnitHT.Size = New Size(161, 19)
        Txt_MontantUnitHT.TabIndex = 4
        Txt_MontantUnitHT.TextAlign = HorizontalAlignment.Center
        Txt_MontantUnitHT.TextBackColor = Color.Empty
        ' 
        ' dBind_ModifTarif
        ' 
        dBind_ModifTarif.DataSource = GetType(Objets.TarifArticle)
        ' 
        ' Txt_TauxTVA
        ' 
        Txt_TauxTVA.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Txt_TauxTVA.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Txt_TauxTVA.DataBindings.Add(New Binding("Text", dBind_ModifTarif, "TauxTva", True, DataSourceUpdateMode.OnPropertyChanged, Nothing, "P1"))
        Txt_TauxTVA.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Txt_TauxTVA.LabelText = "Taux TVA"
        Txt_TauxTVA.Location = New Point(865, 193)
        Txt_TauxTVA.MaxLength = 32767
        Txt_TauxTVA.Name = "Txt_TauxTVA"
        Txt_TauxTVA.Size = New Size(101, 19)
        Txt_TauxTVA.TabIndex = 5
        Txt_TauxTVA.TextAlign = HorizontalAlignment.Center
        Txt_TauxTVA.TextBackColor = Color.Empty
        Txt_TauxTVA.TextEnabled = False
        ' 
        ' Txt_Libelle
        ' 
        Txt_Libelle.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Txt_Libelle.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Txt_Libelle.DataBindings.Add(New Binding("Text", dBind_ModifTarif, "Libelle", True))
        Txt_Libelle.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Txt_Libelle.LabelText = "Libellé"
        Txt_Libelle.Location = New Point(11, 192)
        Txt_Libelle.MaxLength = 50
        Txt_Libelle.Name = "Txt_Libelle"
        Txt_Libelle.Size = New Size(681, 19)
        Txt_Libelle.TabIndex = 3
        Txt_Libelle.TextBackColor = Color.Empty
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel1.BackColor = Color.Transparent
        TableLayoutPanel1.ColumnCount = 1
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.Controls.Add(KryptonGroup1, 0, 0)
        TableLayoutPanel1.Controls.Add(KryptonSplitContainer1, 0, 1)
        TableLayoutPanel1.Location = New Point(6, 8)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 2
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 80F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 48.34906F))
        TableLayoutPanel1.Size = New Size(1054, 691)
        TableLayoutPanel1.TabIndex = 0
        ' 
        ' KryptonGroup1
        ' 
        KryptonGroup1.Dock = DockStyle.Fill
        KryptonGroup1.Location = New Point(3, 3)
        KryptonGroup1.Name = "KryptonGroup1"
        ' 
        ' KryptonGroup1.Panel
        ' 
        KryptonGroup1.Panel.Controls.Add(ctlOrg_Organisme)
        KryptonGroup1.Panel.Controls.Add(Btn_Imprimer)
        KryptonGroup1.Panel.Controls.Add(KryptonLabel1)
        KryptonGroup1.Panel.Controls.Add(Btn_Fermer)
        KryptonGroup1.Size = New Size(1048, 74)
        KryptonGroup1.StateCommon.Border.DrawBorders = Krypton.Toolkit.PaletteDrawBorders.All
        KryptonGroup1.StateCommon.Border.Rounding = 7F
        KryptonGroup1.TabIndex = 0
        ' 
        ' ctlOrg_Organisme
        ' 
        ctlOrg_Organisme.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        ctlOrg_Organisme.DisplayMode = Lordaren.Winforms.KryptonToolkit.Controls.CtlOrganismeDisplayMode.Toujours
        ctlOrg_Organisme.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ctlOrg_Organisme.LoadMode = Lordaren.Winforms.KryptonToolkit.Controls.CtlOrganismeLoadMode.Chambre
        ctlOrg_Organisme.Location = New Point(9, 33)
        ctlOrg_Organisme.Name = "ctlOrg_Organisme"
        ctlOrg_Organisme.Size = New Size(479, 22)
        ctlOrg_Organisme.TabIndex = 1
        ' 
        ' KryptonLabel1
        ' 
        KryptonLabel1.LabelStyle = Krypton.Toolkit.LabelStyle.BoldPanel
        KryptonLabel1.Location = New Point(3, 3)
        KryptonLabel1.Name = "KryptonLabel1"
        KryptonLabel1.Size = New Size(187, 24)
        KryptonLabel1.TabIndex = 0
        KryptonLabel1.Values.Text = "Paramètres généraux"
        ' 
        ' KryptonSplitContainer1
        ' 
        KryptonSplitContainer1.Dock = DockStyle.Fill
        KryptonSplitContainer1.Location = New Point(3, 83)
        KryptonSplitContainer1.Name = "KryptonSplitContainer1"
        KryptonSplitContainer1.Orientation = Orientation.Horizontal
        ' 
        ' KryptonSplitContainer1.Panel1
        ' 
        KryptonSplitContainer1.Panel1.Controls.Add(KryptonSplitContainer2)
        ' 
        ' KryptonSplitContainer1.Panel2
        ' 
        KryptonSplitContainer1.Panel2.Controls.Add(KryptonGroup2)
        KryptonSplitContainer1.SeparatorStyle = Krypton.Toolkit.SeparatorStyle.HighProfile
        KryptonSplitContainer1.Size = New Size(1048, 605)
        KryptonSplitContainer1.SplitterDistance = 290
        KryptonSplitContainer1.TabIndex = 1
        ' 
        ' KryptonSplitContainer2
        ' 
        KryptonSplitContainer2.Dock = DockStyle.Fill
        KryptonSplitContainer2.Location = New Point(0, 0)
        KryptonSplitContainer2.Name = "KryptonSplitContainer2"
        ' 
        ' KryptonSplitContainer2.Panel1
        ' 
        KryptonSplitContainer2.Panel1.Controls.Add(KryptonGroup3)
        KryptonSplitContainer2.Panel1MinSize = 360
        ' 
        ' KryptonSplitContainer2.Panel2
        ' 
        KryptonSplitContainer2.Panel2.Controls.Add(KryptonGroup4)
        KryptonSplitContainer2.Panel2MinSize = 360
        KryptonSplitContainer2.SeparatorStyle = Krypton.Toolkit.SeparatorStyle.HighProfile
        KryptonSplitContainer2.Size = New Size(1048, 290)
        KryptonSplitContainer2.SplitterDistance = 474
        KryptonSplitContainer2.TabIndex = 0
        ' 
        ' KryptonGroup3
        ' 
        KryptonGroup3.Dock = DockStyle.Fill
        KryptonGroup3.Location = New Point(0, 0)
        KryptonGroup3.Name = "KryptonGroup3"
        ' 
        ' KryptonGroup3.Panel
        ' 
        KryptonGroup3.Panel.Controls.Add(btnReconduireTout)
        KryptonGroup3.Panel.Controls.Add(ckShowHiddenCategories)
        KryptonGroup3.Panel.Controls.Add(Btn_NewCategorie)
        KryptonGroup3.Panel.Controls.Add(KryptonLabel3)
        KryptonGroup3.Panel.Controls.Add(Btn_EffacerCategorie)
        KryptonGroup3.Panel.Controls.Add(dGrid_CategorieArticle)
        KryptonGroup3.Panel.Controls.Add(Btn_ModifierCategorie)
        KryptonGroup3.Panel.Controls.Add(Txt_IDCategorie)
        KryptonGroup3.Panel.Controls.Add(Btn_SupprimerCategorie)
        KryptonGroup3.Panel.Controls.Add(Txt_LibCategorie)
        KryptonGroup3.Panel.Controls.Add(Btn_AjouterCategorie)
        KryptonGroup3.Size = New Size(474, 290)
        KryptonGroup3.StateCommon.Border.DrawBorders = Krypton.Toolkit.PaletteDrawBorders.All
        KryptonGroup3.StateCommon.Border.Rounding = 7F
        KryptonGroup3.TabIndex = 0
        ' 
        ' btnReconduireTout
        ' 
        btnReconduireTout.Enabled = False
        btnReconduireTout.Location = New Point(6, 33)
        btnReconduireTout.Name = "btnReconduireTout"
        btnReconduireTout.Size = New Size(444, 26)
        btnReconduireTout.TabIndex = 9
        btnReconduireTout.Values.DropDownArrowColor = Color.Empty
        btnReconduireTout.Values.Image = CType(resources.GetObject("btnReconduireTout.Values.Image"), Drawing.Image)
        btnReconduireTout.Values.Text = "Reconduire toutes les tarifications actives pour cet organisme en année N+1"
        ' 
        ' ckShowHiddenCategories
        ' 
        ckShowHiddenCategories.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        ckShowHiddenCategories.Location = New Point(268, 7)
        ckShowHiddenCategories.Name = "ckShowHiddenCategories"
        ckShowHiddenCategories.Size = New Size(182, 16)
        ckShowHiddenCategories.TabIndex = 10
        ckShowHiddenCategories.Values.Text = "Afficher les catégories inactives"
        ' 
        ' Btn_NewCategorie
        ' 
        Btn_NewCategorie.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Btn_NewCategorie.Location = New Point(6, 222)
        Btn_NewCategorie.Name = "Btn_NewCategorie"
        Btn_NewCategorie.Size = New Size(24, 26)
        Btn_NewCategorie.TabIndex = 7
        Btn_NewCategorie.Values.DropDownArrowColor = Color.Empty
        Btn_NewCategorie.Values.Image = CType(resources.GetObject("Btn_NewCategorie.Values.Image"), Drawing.Image)
        ' 
        ' KryptonLabel3
        ' 
        KryptonLabel3.LabelStyle = Krypton.Toolkit.LabelStyle.BoldPanel
        KryptonLabel3.Location = New Point(1, 3)
        KryptonLabel3.Name = "KryptonLabel3"
        KryptonLabel3.Size = New Size(186, 24)
        KryptonLabel3.TabIndex = 0
        KryptonLabel3.Values.Text = "Catégorie de produits"
        ' 
        ' Btn_EffacerCategorie
        ' 
        Btn_EffacerCategorie.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Btn_EffacerCategorie.Enabled = False
        Btn_EffacerCategorie.Location = New Point(427, 222)
        Btn_EffacerCategorie.Name = "Btn_EffacerCategorie"
        Btn_EffacerCategorie.Size = New Size(24, 26)
        Btn_EffacerCategorie.TabIndex = 8
        Btn_EffacerCategorie.Values.DropDownArrowColor = Color.Empty
        Btn_EffacerCategorie.Values.Image = CType(resources.GetObject("Btn_EffacerCategorie.Values.Image"), Drawing.Image)
        Btn_EffacerCategorie.Values.Text = ""
        ' 
        ' dGrid_CategorieArticle
        ' 
        dGrid_CategorieArticle.AllowUserToAddRows = False
        dGrid_CategorieArticle.AllowUserToDeleteRows = False
        dGrid_CategorieArticle.AllowUserToResizeColumns = False
        dGrid_CategorieArticle.AllowUserToResizeRows = False
        DataGridViewCellStyle8.BackColor = Color.White
        DataGridViewCellStyle8.SelectionBackColor = Color.FromArgb(CByte(49), CByte(105), CByte(198))
        DataGridViewCellStyle8.SelectionForeColor = Color.White
        dGrid_CategorieArticle.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        dGrid_CategorieArticle.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dGrid_CategorieArticle.AutoGenerateColumns = False
        dGrid_CategorieArticle.BorderStyle = BorderStyle.None
        dGrid_CategorieArticle.Columns.AddRange(New DataGridViewColumn() {Col_IDCategorie, Col_LibCategorie})
        dGrid_CategorieArticle.DataSource = dBind_Categorie
        dGrid_CategorieArticle.DisableContextMenu = False
        dGrid_CategorieArticle.DisableTopLeftMenu = False
        dGrid_CategorieArticle.Location = New Point(8, 65)
        dGrid_CategorieArticle.MultiSelect = False
        dGrid_CategorieArticle.Name = "dGrid_CategorieArticle"
        dGrid_CategorieArticle.ReadOnly = True
        dGrid_CategorieArticle.RowHeadersWidth = 20
        dGrid_CategorieArticle.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dGrid_CategorieArticle.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dGrid_CategorieArticle.Size = New Size(443, 151)
        dGrid_CategorieArticle.TabIndex = 1
        ' 
        ' Col_IDCategorie
        ' 
        Col_IDCategorie.DataPropertyName = "IdCategorie"
        Col_IDCategorie.FillWeight = 60F
        Col_IDCategorie.HeaderText = "Code"
        Col_IDCategorie.Name = "Col_IDCategorie"
        Col_IDCategorie.ReadOnly = True
        Col_IDCategorie.Resizable = DataGridViewTriState.[False]
        Col_IDCategorie.Width = 60
        ' 
        ' Col_LibCategorie
        ' 
        Col_LibCategorie.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Col_LibCategorie.DataPropertyName = "LibelleCategorie"
        Col_LibCategorie.HeaderText = "Libellé"
        Col_LibCategorie.Name = "Col_LibCategorie"
        Col_LibCategorie.ReadOnly = True
        Col_LibCategorie.Resizable = DataGridViewTriState.[False]
        ' 
        ' dBind_Categorie
        ' 
        dBind_Categorie.AllowNew = False
        dBind_Categorie.DataSource = GetType(Objets.CategorieArticle)
        ' 
        ' Btn_ModifierCategorie
        ' 
        Btn_ModifierCategorie.Anchor = AnchorStyles.Bottom
        Btn_ModifierCategorie.Enabled = False
        Btn_ModifierCategorie.Location = New Point(172, 253)
        Btn_ModifierCategorie.Name = "Btn_ModifierCategorie"
        Btn_ModifierCategorie.Size = New Size(91, 26)
        Btn_ModifierCategorie.TabIndex = 5
        Btn_ModifierCategorie.Values.DropDownArrowColor = Color.Empty
        Btn_ModifierCategorie.Values.Image = CType(resources.GetObject("Btn_ModifierCategorie.Values.Image"), Drawing.Image)
        Btn_ModifierCategorie.Values.Text = "Modifier cat."
        ' 
        ' Txt_IDCategorie
        ' 
        Txt_IDCategorie.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Txt_IDCategorie.CharacterCasing = CharacterCasing.Upper
        Txt_IDCategorie.DataBindings.Add(New Binding("Text", dBind_ModifCategorie, "IdCategorie", True))
        Txt_IDCategorie.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Txt_IDCategorie.Location = New Point(34, 225)
        Txt_IDCategorie.MaxLength = 5
        Txt_IDCategorie.Name = "Txt_IDCategorie"
        Txt_IDCategorie.ShowLabel = False
        Txt_IDCategorie.Size = New Size(58, 19)
        Txt_IDCategorie.TabIndex = 2
        Txt_IDCategorie.TextBackColor = Color.Empty
        ' 
        ' dBind_ModifCategorie
        ' 
        dBind_ModifCategorie.DataSource = GetType(Objets.CategorieArticle)
        ' 
        ' Btn_SupprimerCategorie
        ' 
        Btn_SupprimerCategorie.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Btn_SupprimerCategorie.Enabled = False
        Btn_SupprimerCategorie.Location = New Point(346, 253)
        Btn_SupprimerCategorie.Name = "Btn_SupprimerCategorie"
        Btn_SupprimerCategorie.Size = New Size(104, 26)
        Btn_SupprimerCategorie.TabIndex = 6
        Btn_SupprimerCategorie.Values.DropDownArrowColor = Color.Empty
        Btn_SupprimerCategorie.Values.Image = CType(resources.GetObject("Btn_SupprimerCategorie.Values.Image"), Drawing.Image)
        Btn_SupprimerCategorie.Values.Text = "Supprimer cat."
        ' 
        ' Txt_LibCategorie
        ' 
        Txt_LibCategorie.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Txt_LibCategorie.DataBindings.Add(New Binding("Text", dBind_ModifCategorie, "LibelleCategorie", True))
        Txt_LibCategorie.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Txt_LibCategorie.Location = New Point(92, 225)
        Txt_LibCategorie.MaxLength = 30
        Txt_LibCategorie.Name = "Txt_LibCategorie"
        Txt_LibCategorie.ShowLabel = False
        Txt_LibCategorie.Size = New Size(324, 19)
        Txt_LibCategorie.TabIndex = 3
        Txt_LibCategorie.TextBackColor = Color.Empty
        ' 
        ' Btn_AjouterCategorie
        ' 
        Btn_AjouterCategorie.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Btn_AjouterCategorie.Enabled = False
        Btn_AjouterCategorie.Location = New Point(6, 253)
        Btn_AjouterCategorie.Name = "Btn_AjouterCategorie"
        Btn_AjouterCategorie.Size = New Size(86, 26)
        Btn_AjouterCategorie.TabIndex = 4
        Btn_AjouterCategorie.Values.DropDownArrowColor = Color.Empty
        Btn_AjouterCategorie.Values.Image = CType(resources.GetObject("Btn_AjouterCategorie.Values.Image"), Drawing.Image)
        Btn_AjouterCategorie.Values.Text = "Ajouter cat."
        ' 
        ' KryptonGroup4
        ' 
        KryptonGroup4.Dock = DockStyle.Fill
        KryptonGroup4.Location = New Point(0, 0)
        KryptonGroup4.Name = "KryptonGroup4"
        ' 
        ' KryptonGroup4.Panel
        ' 
        KryptonGroup4.Panel.Controls.Add(btnReconduireCategorie)
        KryptonGroup4.Panel.Controls.Add(ckShowHiddenReferences)
        KryptonGroup4.Panel.Controls.Add(txtRefFournisseur)
        KryptonGroup4.Panel.Controls.Add(cmbOffreService)
        KryptonGroup4.Panel.Controls.Add(ckEstArticleCotisation)
        KryptonGroup4.Panel.Controls.Add(txtCodeExterne)
        KryptonGroup4.Panel.Controls.Add(cmbTypeSpecial)
        KryptonGroup4.Panel.Controls.Add(Btn_NewReference)
        KryptonGroup4.Panel.Controls.Add(KryptonLabel4)
        KryptonGroup4.Panel.Controls.Add(Btn_EffacerReference)
        KryptonGroup4.Panel.Controls.Add(dGrid_ReferenceArticle)
        KryptonGroup4.Panel.Controls.Add(Btn_ModifierReference)
        KryptonGroup4.Panel.Controls.Add(Txt_LibReference)
        KryptonGroup4.Panel.Controls.Add(Btn_SupprimerReference)
        KryptonGroup4.Panel.Controls.Add(Txt_IDReference)
        KryptonGroup4.Panel.Controls.Add(Btn_AjouterReference)
        KryptonGroup4.Size = New Size(569, 290)
        KryptonGroup4.StateCommon.Border.DrawBorders = Krypton.Toolkit.PaletteDrawBorders.All
        KryptonGroup4.StateCommon.Border.Rounding = 7F
        KryptonGroup4.TabIndex = 0
        ' 
        ' btnReconduireCategorie
        ' 
        btnReconduireCategorie.Enabled = False
        btnReconduireCategorie.Location = New Point(5, 29)
        btnReconduireCategorie.Name = "btnReconduireCategorie"
        btnReconduireCategorie.Size = New Size(407, 26)
        btnReconduireCategorie.TabIndex = 14
        btnReconduireCategorie.Values.DropDownArrowColor = Color.Empty
        btnReconduireCategorie.Values.Image = CType(resources.GetObject("btnReconduireCategorie.Values.Image"), Drawing.Image)
        btnReconduireCategorie.Values.Text = "Reconduire les tarifications actives de cette catégorie en année N+1"
        ' 
        ' ckShowHiddenReferences
        ' 
        ckShowHiddenReferences.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        ckShowHiddenReferences.Location = New Point(403, 7)
        ckShowHiddenReferences.Name = "ckShowHiddenReferences"
        ckShowHiddenReferences.Size = New Size(148, 16)
        ckShowHiddenReferences.TabIndex = 15
        ckShowHiddenReferences.Values.Text = "Afficher les types inactifs"
        ' 
        ' txtRefFournisseur
        ' 
        txtRefFournisseur.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        txtRefFournisseur.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        txtRefFournisseur.DataBindings.Add(New Binding("Text", dBind_ModifReference, "ReferenceFournisseur", True))
        txtRefFournisseur.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtRefFournisseur.LabelText = "Ref. fournisseur"
        txtRefFournisseur.Location = New Point(185, 204)
        txtRefFournisseur.MaxLength = 20
        txtRefFournisseur.Name = "txtRefFournisseur"
        txtRefFournisseur.Size = New Size(274, 19)
        txtRefFournisseur.TabIndex = 5
        txtRefFournisseur.TextBackColor = Color.Empty
        ' 
        ' dBind_ModifReference
        ' 
        dBind_ModifReference.DataSource = GetType(Objets.ReferenceArticle)
        ' 
        ' cmbOffreService
        ' 
        cmbOffreService.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        cmbOffreService.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        cmbOffreService.DataBindings.Add(New Binding("SelectedValue", dBind_ModifReference, "CodeOffreService", True))
        cmbOffreService.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        cmbOffreService.Location = New Point(65, 257)
        cmbOffreService.Name = "cmbOffreService"
        cmbOffreService.Size = New Size(457, 19)
        cmbOffreService.TabIndex = 8
        cmbOffreService.Titre = "Offre de service"
        ' 
        ' ckEstArticleCotisation
        ' 
        ckEstArticleCotisation.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        ckEstArticleCotisation.DataBindings.Add(New Binding("Checked", dBind_ModifReference, "EstArticleCotisation", True))
        ckEstArticleCotisation.Location = New Point(465, 204)
        ckEstArticleCotisation.Name = "ckEstArticleCotisation"
        ckEstArticleCotisation.Size = New Size(90, 16)
        ckEstArticleCotisation.TabIndex = 6
        ckEstArticleCotisation.Values.Text = "Est util. cotis."
        ' 
        ' txtCodeExterne
        ' 
        txtCodeExterne.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        txtCodeExterne.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        txtCodeExterne.CharacterCasing = CharacterCasing.Upper
        txtCodeExterne.DataBindings.Add(New Binding("Text", dBind_ModifReference, "CodeExterne", True))
        txtCodeExterne.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtCodeExterne.LabelText = "Code externe (pour liaison avec OCTAGRI)"
        txtCodeExterne.Location = New Point(5, 228)
        txtCodeExterne.MaxLength = 100
        txtCodeExterne.Name = "txtCodeExterne"
        txtCodeExterne.Size = New Size(546, 19)
        txtCodeExterne.TabIndex = 7
        txtCodeExterne.TextBackColor = Color.Empty
        ' 
        ' cmbTypeSpecial
        ' 
        cmbTypeSpecial.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        cmbTypeSpecial.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        cmbTypeSpecial.DataBindings.Add(New Binding("SelectedValue", dBind_ModifReference, "TypeSpecial", True))
        cmbTypeSpecial.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        cmbTypeSpecial.Location = New Point(5, 204)
        cmbTypeSpecial.Name = "cmbTypeSpecial"
        cmbTypeSpecial.Size = New Size(174, 19)
        cmbTypeSpecial.TabIndex = 4
        cmbTypeSpecial.Titre = "Type spécial"
        ' 
        ' Btn_NewReference
        ' 
        Btn_NewReference.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Btn_NewReference.Location = New Point(5, 173)
        Btn_NewReference.Name = "Btn_NewReference"
        Btn_NewReference.Size = New Size(24, 26)
        Btn_NewReference.TabIndex = 12
        Btn_NewReference.Values.DropDownArrowColor = Color.Empty
        Btn_NewReference.Values.Image = CType(resources.GetObject("Btn_NewReference.Values.Image"), Drawing.Image)
        ' 
        ' KryptonLabel4
        ' 
        KryptonLabel4.LabelStyle = Krypton.Toolkit.LabelStyle.BoldPanel
        KryptonLabel4.Location = New Point(3, 3)
        KryptonLabel4.Name = "KryptonLabel4"
        KryptonLabel4.Size = New Size(257, 24)
        KryptonLabel4.TabIndex = 0
        KryptonLabel4.Values.Text = "Produit au sein de la catégorie"
        ' 
        ' Btn_EffacerReference
        ' 
        Btn_EffacerReference.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Btn_EffacerReference.Enabled = False
        Btn_EffacerReference.Location = New Point(528, 173)
        Btn_EffacerReference.Name = "Btn_EffacerReference"
        Btn_EffacerReference.Size = New Size(24, 26)
        Btn_EffacerReference.TabIndex = 13
        Btn_EffacerReference.Values.DropDownArrowColor = Color.Empty
        Btn_EffacerReference.Values.Image = CType(resources.GetObject("Btn_EffacerReference.Values.Image"), Drawing.Image)
        Btn_EffacerReference.Values.Text = ""
        ' 
        ' dGrid_ReferenceArticle
        ' 
        dGrid_ReferenceArticle.AllowUserToAddRows = False
        dGrid_ReferenceArticle.AllowUserToDeleteRows = False
        dGrid_ReferenceArticle.AllowUserToResizeColumns = False
        dGrid_ReferenceArticle.AllowUserToResizeRows = False
        DataGridViewCellStyle9.BackColor = Color.White
        DataGridViewCellStyle9.SelectionBackColor = Color.FromArgb(CByte(49), CByte(105), CByte(198))
        DataGridViewCellStyle9.SelectionForeColor = Color.White
        dGrid_ReferenceArticle.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        dGrid_ReferenceArticle.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dGrid_ReferenceArticle.AutoGenerateColumns = False
        dGrid_ReferenceArticle.BorderStyle = BorderStyle.None
        dGrid_ReferenceArticle.Columns.AddRange(New DataGridViewColumn() {colIDReference, colLibReference, colEstCVO, colCodeExterne, colEstArticleCotisation, colOffreServiceIntitule, colReferenceFournisseur})
        dGrid_ReferenceArticle.DataSource = dBind_Reference
        dGrid_ReferenceArticle.DisableContextMenu = False
        dGrid_ReferenceArticle.DisableTopLeftMenu = False
        dGrid_ReferenceArticle.Location = New Point(5, 65)
        dGrid_ReferenceArticle.MultiSelect = False
        dGrid_ReferenceArticle.Name = "dGrid_ReferenceArticle"
        dGrid_ReferenceArticle.ReadOnly = True
        dGrid_ReferenceArticle.RowHeadersWidth = 20
        dGrid_ReferenceArticle.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dGrid_ReferenceArticle.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dGrid_ReferenceArticle.Size = New Size(547, 105)
        dGrid_ReferenceArticle.TabIndex = 1
        ' 
        ' colIDReference
        ' 
        colIDReference.DataPropertyName = "IdReference"
        colIDReference.HeaderText = "Code"
        colIDReference.Name = "colIDReference"
        colIDReference.ReadOnly = True
        colIDReference.Resizable = DataGridViewTriState.[False]
        ' 
        ' colLibReference
        ' 
        colLibReference.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        colLibReference.DataPropertyName = "LibelleReference"
        colLibReference.HeaderText = "Libellé"
        colLibReference.Name = "colLibReference"
        colLibReference.ReadOnly = True
        colLibReference.Resizable = DataGridViewTriState.[False]
        ' 
        ' colEstCVO
        ' 
        colEstCVO.DataPropertyName = "TypeSpecial"
        colEstCVO.DefaultCellStyle = DataGridViewCellStyle10
        colEstCVO.HeaderText = "Type spécial"
        colEstCVO.Name = "colEstCVO"
        colEstCVO.ReadOnly = True
        colEstCVO.Resizable = DataGridViewTriState.[True]
        colEstCVO.Width = 80
        ' 
        ' colCodeExterne
        ' 
        colCodeExterne.DataPropertyName = "CodeExterne"
        colCodeExterne.HeaderText = "Code externe"
        colCodeExterne.Name = "colCodeExterne"
        colCodeExterne.ReadOnly = True
        colCodeExterne.Width = 150
        ' 
        ' colEstArticleCotisation
        ' 
        colEstArticleCotisation.DataPropertyName = "EstArticleCotisation"
        colEstArticleCotisation.HeaderText = "Cot."
        colEstArticleCotisation.Name = "colEstArticleCotisation"
        colEstArticleCotisation.ReadOnly = True
        colEstArticleCotisation.SortMode = DataGridViewColumnSortMode.Automatic
        colEstArticleCotisation.Width = 30
        ' 
        ' colOffreServiceIntitule
        ' 
        colOffreServiceIntitule.DataPropertyName = "OffreServiceIntitule"
        colOffreServiceIntitule.HeaderText = "Offre de service"
        colOffreServiceIntitule.Name = "colOffreServiceIntitule"
        colOffreServiceIntitule.ReadOnly = True
        colOffreServiceIntitule.Width = 150
        ' 
        ' colReferenceFournisseur
        ' 
        colReferenceFournisseur.DataPropertyName = "ReferenceFournisseur"
        colReferenceFournisseur.HeaderText = "Ref. fournisseur"
        colReferenceFournisseur.Name = "colReferenceFournisseur"
        colReferenceFournisseur.ReadOnly = True
        ' 
        ' dBind_Reference
        ' 
        dBind_Reference.AllowNew = False
        dBind_Reference.DataSource = GetType(Objets.ReferenceArticle)
        ' 
        ' Btn_ModifierReference
        ' 
        Btn_ModifierReference.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Btn_ModifierReference.Enabled = False
        Btn_ModifierReference.Location = New Point(35, 253)
        Btn_ModifierReference.Name = "Btn_ModifierReference"
        Btn_ModifierReference.Size = New Size(24, 26)
        Btn_ModifierReference.TabIndex = 10
        Btn_ModifierReference.Values.DropDownArrowColor = Color.Empty
        Btn_ModifierReference.Values.Image = CType(resources.GetObject("Btn_ModifierReference.Values.Image"), Drawing.Image)
        Btn_ModifierReference.Values.Text = ""
        ' 
        ' Txt_LibReference
        ' 
        Txt_LibReference.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Txt_LibReference.DataBindings.Add(New Binding("Text", dBind_ModifReference, "LibelleReference", True))
        Txt_LibReference.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Txt_LibReference.Location = New Point(124, 176)
        Txt_LibReference.MaxLength = 50
        Txt_LibReference.Name = "Txt_LibReference"
        Txt_LibReference.ShowLabel = False
        Txt_LibReference.Size = New Size(398, 19)
        Txt_LibReference.TabIndex = 3
        Txt_LibReference.TextBackColor = Color.Empty
        ' 
        ' Btn_SupprimerReference
        ' 
        Btn_SupprimerReference.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Btn_SupprimerReference.Enabled = False
        Btn_SupprimerReference.Location = New Point(528, 253)
        Btn_SupprimerReference.Name = "Btn_SupprimerReference"
        Btn_SupprimerReference.Size = New Size(23, 26)
        Btn_SupprimerReference.TabIndex = 11
        Btn_SupprimerReference.Values.DropDownArrowColor = Color.Empty
        Btn_SupprimerReference.Values.Image = CType(resources.GetObject("Btn_SupprimerReference.Values.Image"), Drawing.Image)
        Btn_SupprimerReference.Values.Text = ""
        ' 
        ' Txt_IDReference
        ' 
        Txt_IDReference.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Txt_IDReference.CharacterCasing = CharacterCasing.Upper
        Txt_IDReference.DataBindings.Add(New Binding("Text", dBind_ModifReference, "IdReference", True))
        Txt_IDReference.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Txt_IDReference.Location = New Point(34, 176)
        Txt_IDReference.MaxLength = 10
        Txt_IDReference.Name = "Txt_IDReference"
        Txt_IDReference.ShowLabel = False
        Txt_IDReference.Size = New Size(91, 19)
        Txt_IDReference.TabIndex = 2
        Txt_IDReference.TextBackColor = Color.Empty
        ' 
        ' Btn_AjouterReference
        ' 
        Btn_AjouterReference.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Btn_AjouterReference.Enabled = False
        Btn_AjouterReference.Location = New Point(5, 253)
        Btn_AjouterReference.Name = "Btn_AjouterReference"
        Btn_AjouterReference.Size = New Size(24, 26)
        Btn_AjouterReference.TabIndex = 9
        Btn_AjouterReference.Values.DropDownArrowColor = Color.Empty
        Btn_AjouterReference.Values.Image = CType(resources.GetObject("Btn_AjouterReference.Values.Image"), Drawing.Image)
        Btn_AjouterReference.Values.Text = ""
        ' 
        ' KryptonGroup2
        ' 
        KryptonGroup2.Dock = DockStyle.Fill
        KryptonGroup2.Location = New Point(0, 0)
        KryptonGroup2.Name = "KryptonGroup2"
        ' 
        ' KryptonGroup2.Panel
        ' 
        KryptonGroup2.Panel.Controls.Add(btnReconduireTarif)
        KryptonGroup2.Panel.Controls.Add(btnLinkOctagri)
        KryptonGroup2.Panel.Controls.Add(cmbRythmeFacturation)
        KryptonGroup2.Panel.Controls.Add(cmbSecteurTva)
        KryptonGroup2.Panel.Controls.Add(cmbSectionAnalytique)
        KryptonGroup2.Panel.Controls.Add(cmbCompteBugetaire)
        KryptonGroup2.Panel.Controls.Add(ckEstRemisable)
        KryptonGroup2.Panel.Controls.Add(lblIdTarif)
        KryptonGroup2.Panel.Controls.Add(DtPick_DtFinValidite)
        KryptonGroup2.Panel.Controls.Add(DtPick_DtDebValidite)
        KryptonGroup2.Panel.Controls.Add(KryptonLabel2)
        KryptonGroup2.Panel.Controls.Add(dGrid_TarifArticle)
        KryptonGroup2.Panel.Controls.Add(Btn_NewTarif)
        KryptonGroup2.Panel.Controls.Add(Txt_Libelle)
        KryptonGroup2.Panel.Controls.Add(Btn_EffacerTarif)
        KryptonGroup2.Panel.Controls.Add(Txt_TauxTVA)
        KryptonGroup2.Panel.Controls.Add(Btn_ModifierTarif)
        KryptonGroup2.Panel.Controls.Add(Txt_MontantUnitHT)
        KryptonGroup2.Panel.Controls.Add(Btn_SupprimerTarif)
        KryptonGroup2.Panel.Controls.Add(Btn_AjouterTarif)
        KryptonGroup2.Size = New Size(1048, 310)
        KryptonGroup2.StateCommon.Border.DrawBorders = Krypton.Toolkit.PaletteDrawBorders.All
        KryptonGroup2.StateCommon.Border.Rounding = 7F
        KryptonGroup2.TabIndex = 0
        ' 
        ' btnReconduireTarif
        ' 
        btnReconduireTarif.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btnReconduireTarif.Enabled = False
        btnReconduireTarif.Location = New Point(670, 3)
        btnReconduireTarif.Name = "btnReconduireTarif"
        btnReconduireTarif.Size = New Size(221, 26)
        btnReconduireTarif.TabIndex = 19
        btnReconduireTarif.Values.DropDownArrowColor = Color.Empty
        btnReconduireTarif.Values.Image = CType(resources.GetObject("btnReconduireTarif.Values.Image"), Drawing.Image)
        btnReconduireTarif.Values.Text = "Reconduire tarification en année N+1"
        ' 
        ' btnLinkOctagri
        ' 
        btnLinkOctagri.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btnLinkOctagri.Enabled = False
        btnLinkOctagri.Location = New Point(897, 3)
        btnLinkOctagri.Name = "btnLinkOctagri"
        btnLinkOctagri.Size = New Size(134, 26)
        btnLinkOctagri.TabIndex = 18
        btnLinkOctagri.Values.DropDownArrowColor = Color.Empty
        btnLinkOctagri.Values.Image = CType(resources.GetObject("btnLinkOctagri.Values.Image"), Drawing.Image)
        btnLinkOctagri.Values.Text = "Voir la fiche Octagri"
        ' 
        ' cmbRythmeFacturation
        ' 
        cmbRythmeFacturation.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        cmbRythmeFacturation.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        cmbRythmeFacturation.DataBindings.Add(New Binding("SelectedValue", dBind_ModifTarif, "RythmeFacturation", True))
        cmbRythmeFacturation.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        cmbRythmeFacturation.Location = New Point(590, 220)
        cmbRythmeFacturation.Name = "cmbRythmeFacturation"
        cmbRythmeFacturation.Size = New Size(440, 19)
        cmbRythmeFacturation.TabIndex = 11
        cmbRythmeFacturation.Titre = "Rythme fact."
        ' 
        ' cmbSecteurTva
        ' 
        cmbSecteurTva.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        cmbSecteurTva.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        cmbSecteurTva.DataBindings.Add(New Binding("SelectedValue", dBind_ModifTarif, "CodeIdSecteurTva", True))
        cmbSecteurTva.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        cmbSecteurTva.Location = New Point(360, 220)
        cmbSecteurTva.Name = "cmbSecteurTva"
        cmbSecteurTva.Size = New Size(224, 19)
        cmbSecteurTva.TabIndex = 10
        cmbSecteurTva.Titre = "Secteur TVA"
        ' 
        ' cmbSectionAnalytique
        ' 
        cmbSectionAnalytique.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        cmbSectionAnalytique.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        cmbSectionAnalytique.DataBindings.Add(New Binding("SelectedValue", dBind_ModifTarif, "CodeCompteAnalytique", True))
        cmbSectionAnalytique.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        cmbSectionAnalytique.Location = New Point(399, 245)
        cmbSectionAnalytique.Name = "cmbSectionAnalytique"
        cmbSectionAnalytique.Size = New Size(631, 19)
        cmbSectionAnalytique.TabIndex = 13
        cmbSectionAnalytique.Titre = "Section analytique"
        ' 
        ' cmbCompteBugetaire
        ' 
        cmbCompteBugetaire.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        cmbCompteBugetaire.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        cmbCompteBugetaire.DataBindings.Add(New Binding("SelectedValue", dBind_ModifTarif, "CodeCompteBudgetaire", True))
        cmbCompteBugetaire.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        cmbCompteBugetaire.Location = New Point(11, 245)
        cmbCompteBugetaire.Name = "cmbCompteBugetaire"
        cmbCompteBugetaire.Size = New Size(383, 19)
        cmbCompteBugetaire.TabIndex = 12
        cmbCompteBugetaire.Titre = "Compte budgétaire"
        ' 
        ' ckEstRemisable
        ' 
        ckEstRemisable.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        ckEstRemisable.DataBindings.Add(New Binding("Checked", dBind_ModifTarif, "Remisable", True))
        ckEstRemisable.Location = New Point(262, 220)
        ckEstRemisable.Name = "ckEstRemisable"
        ckEstRemisable.Size = New Size(92, 16)
        ckEstRemisable.TabIndex = 9
        ckEstRemisable.Values.Text = "Est remisable"
        ' 
        ' lblIdTarif
        ' 
        lblIdTarif.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        lblIdTarif.Location = New Point(985, 194)
        lblIdTarif.Name = "lblIdTarif"
        lblIdTarif.Size = New Size(45, 16)
        lblIdTarif.TabIndex = 6
        lblIdTarif.Values.Text = "ID : {0}"
        ' 
        ' DtPick_DtFinValidite
        ' 
        DtPick_DtFinValidite.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        DtPick_DtFinValidite.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        DtPick_DtFinValidite.DataBindings.Add(New Binding("Value", dBind_ModifTarif, "DateFinValidite", True))
        DtPick_DtFinValidite.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DtPick_DtFinValidite.LabelText = "au"
        DtPick_DtFinValidite.Location = New Point(154, 219)
        DtPick_DtFinValidite.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        DtPick_DtFinValidite.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        DtPick_DtFinValidite.Name = "DtPick_DtFinValidite"
        DtPick_DtFinValidite.Size = New Size(102, 18)
        DtPick_DtFinValidite.TabIndex = 8
        ' 
        ' DtPick_DtDebValidite
        ' 
        DtPick_DtDebValidite.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        DtPick_DtDebValidite.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        DtPick_DtDebValidite.DataBindings.Add(New Binding("Value", dBind_ModifTarif, "DateDebutValidite", True))
        DtPick_DtDebValidite.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DtPick_DtDebValidite.LabelText = "Valide du"
        DtPick_DtDebValidite.Location = New Point(11, 219)
        DtPick_DtDebValidite.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        DtPick_DtDebValidite.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        DtPick_DtDebValidite.Name = "DtPick_DtDebValidite"
        DtPick_DtDebValidite.Size = New Size(137, 18)
        DtPick_DtDebValidite.TabIndex = 7
        ' 
        ' KryptonLabel2
        ' 
        KryptonLabel2.LabelStyle = Krypton.Toolkit.LabelStyle.BoldPanel
        KryptonLabel2.Location = New Point(3, 3)
        KryptonLabel2.Name = "KryptonLabel2"
        KryptonLabel2.Size = New Size(401, 24)
        KryptonLabel2.TabIndex = 0
        KryptonLabel2.Values.Text = "Liste des tarifications pour le produit sélectionné"
        ' 
        ' ParamTarif
        ' 
        AutoScaleDimensions = New SizeF(6F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1066, 729)
        Controls.Add(TableLayoutPanel1)
        Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        MinimumSize = New Size(768, 576)
        Name = "ParamTarif"
        ShowStatusStrip = True
        SizeGripStyle = SizeGripStyle.Hide
        Text = "Facturation - Paramètres - Tarifs"
        Controls.SetChildIndex(TableLayoutPanel1, 0)
        CType(dGrid_TarifArticle, ComponentModel.ISupportInitialize).EndInit()
        CType(dBind_Tarif, ComponentModel.ISupportInitialize).EndInit()
        CType(Txt_MontantUnitHT, ComponentModel.ISupportInitialize).EndInit()
        CType(dBind_ModifTarif, ComponentModel.ISupportInitialize).EndInit()
        CType(Txt_TauxTVA, ComponentModel.ISupportInitialize).EndInit()
        CType(Txt_Libelle, ComponentModel.ISupportInitialize).EndInit()
        TableLayoutPanel1.ResumeLayout(False)
        CType(KryptonGroup1.Panel, ComponentModel.ISupportInitialize).EndInit()
        KryptonGroup1.Panel.ResumeLayout(False)
        KryptonGroup1.Panel.PerformLayout()
        CType(KryptonGroup1, ComponentModel.ISupportInitialize).EndInit()
        CType(ctlOrg_Organisme, ComponentModel.ISupportInitialize).EndInit()
        CType(KryptonSplitContainer1.Panel1, ComponentModel.ISupportInitialize).EndInit()
        KryptonSplitContainer1.Panel1.ResumeLayout(False)
        CType(KryptonSplitContainer1.Panel2, ComponentModel.ISupportInitialize).EndInit()
        KryptonSplitContainer1.Panel2.ResumeLayout(False)
        CType(KryptonSplitContainer1, ComponentModel.ISupportInitialize).EndInit()
        CType(KryptonSplitContainer2.Panel1, ComponentModel.ISupportInitialize).EndInit()
        KryptonSplitContainer2.Panel1.ResumeLayout(False)
        CType(KryptonSplitContainer2.Panel2, ComponentModel.ISupportInitialize).EndInit()
        KryptonSplitContainer2.Panel2.ResumeLayout(False)
        CType(KryptonSplitContainer2, ComponentModel.ISupportInitialize).EndInit()
        CType(KryptonGroup3.Panel, ComponentModel.ISupportInitialize).EndInit()
        KryptonGroup3.Panel.ResumeLayout(False)
        KryptonGroup3.Panel.PerformLayout()
        CType(KryptonGroup3, ComponentModel.ISupportInitialize).EndInit()
        CType(dGrid_CategorieArticle, ComponentModel.ISupportInitialize).EndInit()
        CType(dBind_Categorie, ComponentModel.ISupportInitialize).EndInit()
        CType(Txt_IDCategorie, ComponentModel.ISupportInitialize).EndInit()
        CType(dBind_ModifCategorie, ComponentModel.ISupportInitialize).EndInit()
        CType(Txt_LibCategorie, ComponentModel.ISupportInitialize).EndInit()
        CType(KryptonGroup4.Panel, ComponentModel.ISupportInitialize).EndInit()
        KryptonGroup4.Panel.ResumeLayout(False)
        KryptonGroup4.Panel.PerformLayout()
        CType(KryptonGroup4, ComponentModel.ISupportInitialize).EndInit()
        CType(txtRefFournisseur, ComponentModel.ISupportInitialize).EndInit()
        CType(dBind_ModifReference, ComponentModel.ISupportInitialize).EndInit()
        CType(cmbOffreService, ComponentModel.ISupportInitialize).EndInit()
        CType(txtCodeExterne, ComponentModel.ISupportInitialize).EndInit()
        CType(cmbTypeSpecial, ComponentModel.ISupportInitialize).EndInit()
        CType(dGrid_ReferenceArticle, ComponentModel.ISupportInitialize).EndInit()
        CType(dBind_Reference, ComponentModel.ISupportInitialize).EndInit()
        CType(Txt_LibReference, ComponentModel.ISupportInitialize).EndInit()
        CType(Txt_IDReference, ComponentModel.ISupportInitialize).EndInit()
        CType(KryptonGroup2.Panel, ComponentModel.ISupportInitialize).EndInit()
        KryptonGroup2.Panel.ResumeLayout(False)
        KryptonGroup2.Panel.PerformLayout()
        CType(KryptonGroup2, ComponentModel.ISupportInitialize).EndInit()
        CType(cmbRythmeFacturation, ComponentModel.ISupportInitialize).EndInit()
        CType(cmbSecteurTva, ComponentModel.ISupportInitialize).EndInit()
        CType(cmbSectionAnalytique, ComponentModel.ISupportInitialize).EndInit()
        CType(cmbCompteBugetaire, ComponentModel.ISupportInitialize).EndInit()
        CType(DtPick_DtFinValidite, ComponentModel.ISupportInitialize).EndInit()
        CType(DtPick_DtDebValidite, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
End Namespace
