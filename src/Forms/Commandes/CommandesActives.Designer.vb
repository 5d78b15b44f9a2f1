Namespace Forms.Commandes
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class CommandesActives
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CommandesActives))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Txt_LibCategorie = New Krypton.Toolkit.KryptonTextBox()
        Me.Lbl_Categorie = New Krypton.Toolkit.KryptonLabel()
        Me.Txt_IdCategorie = New Krypton.Toolkit.KryptonTextBox()
        Me.Btn_Fermer = New Krypton.Toolkit.KryptonButton()
        Me.Btn_PrintListe = New Krypton.Toolkit.KryptonButton()
        Me.Combo_NewCde = New Krypton.Toolkit.KryptonComboBox()
        Me.dBindNewCde = New System.Windows.Forms.BindingSource(Me.components)
        Me.Lbl_TypeBon = New Krypton.Toolkit.KryptonLabel()
        Me.Btn_New = New Krypton.Toolkit.KryptonButton()
        Me.Btn_CreerLot = New Krypton.Toolkit.KryptonButton()
        Me.Btn_EditComFabr = New Krypton.Toolkit.KryptonButton()
        Me.Btn_EditAllRecu = New Krypton.Toolkit.KryptonButton()
        Me.Btn_SupprimerCde = New Krypton.Toolkit.KryptonButton()
        Me.dGrid_Commandes = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
        Me.Col_Selected = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Col_NumCheptel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Nom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Commune = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_LibelleAnnee = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_LibelleNumeroCommande = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_LibelleTypePrestation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_TotalTtc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_CommandeValidee = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Col_LibelleTypeFacture = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_NbCarnets = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_NbFeuillets = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_LibelleAvecBouclesR97OC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_DateEditionRecu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_DateEditBcFabricant = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dBindCommandes = New System.Windows.Forms.BindingSource(Me.components)
        Me.KryptonGroup1 = New Krypton.Toolkit.KryptonGroup()
        Me.ctlAnnee = New GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector()
        Me.ctlOrganisme = New Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector()
        Me.KryptonLabel2 = New Krypton.Toolkit.KryptonLabel()
        Me.KryptonGroup2 = New Krypton.Toolkit.KryptonGroup()
        Me.KryptonLabel3 = New Krypton.Toolkit.KryptonLabel()
        Me.GroupBoxPanel1 = New GallaTor.Winforms.KryptonToolkit.Controls.GroupBoxPanel()
        Me.ckOctagri = New Krypton.Toolkit.KryptonCheckBox()
        Me.btnFiltrer = New Krypton.Toolkit.KryptonButton()
        Me.cmbDepartement = New Lordaren.Winforms.KryptonToolkit.Controls.DepartementSelector()
        Me.ckPrelevement = New Krypton.Toolkit.KryptonCheckBox()
        Me.ckFacture = New Krypton.Toolkit.KryptonCheckBox()
        Me.ckRecu = New Krypton.Toolkit.KryptonCheckBox()
        Me.MultiSel_Liste = New GallaTor.Winforms.KryptonToolkit.Controls.MultiSelect()
        Me.KryptonLabel1 = New Krypton.Toolkit.KryptonLabel()
        CType(Me.Combo_NewCde, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBindNewCde, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dGrid_Commandes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBindCommandes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        CType(Me.ctlAnnee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctlOrganisme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup2.Panel.SuspendLayout()
        CType(Me.GroupBoxPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupBoxPanel1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxPanel1.Panel.SuspendLayout()
        CType(Me.cmbDepartement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MultiSel_Liste, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Txt_LibCategorie
        '
        Me.Txt_LibCategorie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_LibCategorie.Enabled = False
        Me.Txt_LibCategorie.Location = New System.Drawing.Point(424, 33)
        Me.Txt_LibCategorie.Name = "Txt_LibCategorie"
        Me.Txt_LibCategorie.ReadOnly = True
        Me.Txt_LibCategorie.Size = New System.Drawing.Size(320, 23)
        Me.Txt_LibCategorie.TabIndex = 6
        Me.Txt_LibCategorie.TabStop = False
        Me.Txt_LibCategorie.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lbl_Categorie
        '
        Me.Lbl_Categorie.Location = New System.Drawing.Point(301, 35)
        Me.Lbl_Categorie.Name = "Lbl_Categorie"
        Me.Lbl_Categorie.Size = New System.Drawing.Size(63, 20)
        Me.Lbl_Categorie.TabIndex = 4
        Me.Lbl_Categorie.Values.Text = "Catégorie"
        '
        'Txt_IdCategorie
        '
        Me.Txt_IdCategorie.Enabled = False
        Me.Txt_IdCategorie.Location = New System.Drawing.Point(366, 33)
        Me.Txt_IdCategorie.Name = "Txt_IdCategorie"
        Me.Txt_IdCategorie.ReadOnly = True
        Me.Txt_IdCategorie.Size = New System.Drawing.Size(52, 23)
        Me.Txt_IdCategorie.TabIndex = 5
        Me.Txt_IdCategorie.TabStop = False
        Me.Txt_IdCategorie.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Btn_Fermer
        '
        Me.Btn_Fermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Fermer.Location = New System.Drawing.Point(680, 497)
        Me.Btn_Fermer.Name = "Btn_Fermer"
        Me.Btn_Fermer.Size = New System.Drawing.Size(70, 25)
        Me.Btn_Fermer.TabIndex = 0
        Me.Btn_Fermer.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), System.Drawing.Image)
        Me.Btn_Fermer.Values.Text = "Fermer"
        '
        'Btn_PrintListe
        '
        Me.Btn_PrintListe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_PrintListe.Location = New System.Drawing.Point(632, 378)
        Me.Btn_PrintListe.Name = "Btn_PrintListe"
        Me.Btn_PrintListe.Size = New System.Drawing.Size(114, 24)
        Me.Btn_PrintListe.TabIndex = 11
        Me.Btn_PrintListe.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_PrintListe.Values.Image = CType(resources.GetObject("Btn_PrintListe.Values.Image"), System.Drawing.Image)
        Me.Btn_PrintListe.Values.Text = "Imprimer la liste"
        '
        'Combo_NewCde
        '
        Me.Combo_NewCde.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_NewCde.DataSource = Me.dBindNewCde
        Me.Combo_NewCde.DisplayMember = "Titre"
        Me.Combo_NewCde.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_NewCde.DropDownWidth = 259
        Me.Combo_NewCde.IntegralHeight = False
        Me.Combo_NewCde.Location = New System.Drawing.Point(445, 348)
        Me.Combo_NewCde.Name = "Combo_NewCde"
        Me.Combo_NewCde.Size = New System.Drawing.Size(230, 22)
        Me.Combo_NewCde.TabIndex = 6
        Me.Combo_NewCde.ValueMember = "UniqueID"
        '
        'dBindNewCde
        '
        Me.dBindNewCde.DataSource = GetType(Lordaren.Facturation.Objets.ModeleCommande.BonCommande)
        '
        'Lbl_TypeBon
        '
        Me.Lbl_TypeBon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl_TypeBon.Location = New System.Drawing.Point(316, 348)
        Me.Lbl_TypeBon.Name = "Lbl_TypeBon"
        Me.Lbl_TypeBon.Size = New System.Drawing.Size(123, 20)
        Me.Lbl_TypeBon.TabIndex = 5
        Me.Lbl_TypeBon.Values.Text = "Nouvelle commande"
        '
        'Btn_New
        '
        Me.Btn_New.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_New.Location = New System.Drawing.Point(685, 346)
        Me.Btn_New.Name = "Btn_New"
        Me.Btn_New.Size = New System.Drawing.Size(60, 25)
        Me.Btn_New.TabIndex = 7
        Me.Btn_New.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_New.Values.Image = CType(resources.GetObject("Btn_New.Values.Image"), System.Drawing.Image)
        Me.Btn_New.Values.Text = "Créer"
        '
        'Btn_CreerLot
        '
        Me.Btn_CreerLot.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_CreerLot.Location = New System.Drawing.Point(420, 378)
        Me.Btn_CreerLot.Name = "Btn_CreerLot"
        Me.Btn_CreerLot.Size = New System.Drawing.Size(209, 24)
        Me.Btn_CreerLot.TabIndex = 10
        Me.Btn_CreerLot.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_CreerLot.Values.Image = CType(resources.GetObject("Btn_CreerLot.Values.Image"), System.Drawing.Image)
        Me.Btn_CreerLot.Values.Text = "Constituer un lot de commandes"
        '
        'Btn_EditComFabr
        '
        Me.Btn_EditComFabr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_EditComFabr.Location = New System.Drawing.Point(202, 377)
        Me.Btn_EditComFabr.Name = "Btn_EditComFabr"
        Me.Btn_EditComFabr.Size = New System.Drawing.Size(215, 25)
        Me.Btn_EditComFabr.TabIndex = 9
        Me.Btn_EditComFabr.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_EditComFabr.Values.Image = CType(resources.GetObject("Btn_EditComFabr.Values.Image"), System.Drawing.Image)
        Me.Btn_EditComFabr.Values.Text = "Editer les bons fabricant en attente"
        '
        'Btn_EditAllRecu
        '
        Me.Btn_EditAllRecu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_EditAllRecu.Location = New System.Drawing.Point(6, 377)
        Me.Btn_EditAllRecu.Name = "Btn_EditAllRecu"
        Me.Btn_EditAllRecu.Size = New System.Drawing.Size(193, 25)
        Me.Btn_EditAllRecu.TabIndex = 8
        Me.Btn_EditAllRecu.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_EditAllRecu.Values.Image = CType(resources.GetObject("Btn_EditAllRecu.Values.Image"), System.Drawing.Image)
        Me.Btn_EditAllRecu.Values.Text = "Editer tous les reçus en attente"
        '
        'Btn_SupprimerCde
        '
        Me.Btn_SupprimerCde.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_SupprimerCde.Location = New System.Drawing.Point(62, 346)
        Me.Btn_SupprimerCde.Name = "Btn_SupprimerCde"
        Me.Btn_SupprimerCde.Size = New System.Drawing.Size(248, 25)
        Me.Btn_SupprimerCde.TabIndex = 0
        Me.Btn_SupprimerCde.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_SupprimerCde.Values.Image = CType(resources.GetObject("Btn_SupprimerCde.Values.Image"), System.Drawing.Image)
        Me.Btn_SupprimerCde.Values.Text = "Supprimer les commandes sélectionnées"
        '
        'dGrid_Commandes
        '
        Me.dGrid_Commandes.AllowUserToAddRows = False
        Me.dGrid_Commandes.AllowUserToDeleteRows = False
        Me.dGrid_Commandes.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(198, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        Me.dGrid_Commandes.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dGrid_Commandes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dGrid_Commandes.AutoGenerateColumns = False
        Me.dGrid_Commandes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dGrid_Commandes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_Selected, Me.Col_NumCheptel, Me.Col_Nom, Me.Col_Commune, Me.Col_LibelleAnnee, Me.Col_LibelleNumeroCommande, Me.Col_LibelleTypePrestation, Me.Col_TotalTtc, Me.Col_CommandeValidee, Me.Col_LibelleTypeFacture, Me.Col_NbCarnets, Me.Col_NbFeuillets, Me.Col_LibelleAvecBouclesR97OC, Me.Col_DateEditionRecu, Me.Col_DateEditBcFabricant})
        Me.dGrid_Commandes.DataSource = Me.dBindCommandes
        Me.dGrid_Commandes.DisableContextMenu = False
        Me.dGrid_Commandes.DisableTopLeftMenu = False
        Me.dGrid_Commandes.Location = New System.Drawing.Point(6, 58)
        Me.dGrid_Commandes.Name = "dGrid_Commandes"
        Me.dGrid_Commandes.RowHeadersWidth = 20
        Me.dGrid_Commandes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGrid_Commandes.Size = New System.Drawing.Size(735, 282)
        Me.dGrid_Commandes.TabIndex = 3
        '
        'Col_Selected
        '
        Me.Col_Selected.DataPropertyName = "Selected"
        Me.Col_Selected.FillWeight = 20.0!
        Me.Col_Selected.Frozen = True
        Me.Col_Selected.HeaderText = "*"
        Me.Col_Selected.Name = "Col_Selected"
        Me.Col_Selected.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Col_Selected.Width = 20
        '
        'Col_NumCheptel
        '
        Me.Col_NumCheptel.DataPropertyName = "IdentifiantTiers"
        Me.Col_NumCheptel.FillWeight = 60.0!
        Me.Col_NumCheptel.Frozen = True
        Me.Col_NumCheptel.HeaderText = "Tiers"
        Me.Col_NumCheptel.Name = "Col_NumCheptel"
        Me.Col_NumCheptel.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Col_NumCheptel.Width = 60
        '
        'Col_Nom
        '
        Me.Col_Nom.DataPropertyName = "DenominationTiers"
        Me.Col_Nom.FillWeight = 190.0!
        Me.Col_Nom.Frozen = True
        Me.Col_Nom.HeaderText = "Nom"
        Me.Col_Nom.Name = "Col_Nom"
        Me.Col_Nom.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Col_Nom.Width = 190
        '
        'Col_Commune
        '
        Me.Col_Commune.DataPropertyName = "CommuneTiers"
        Me.Col_Commune.Frozen = True
        Me.Col_Commune.HeaderText = "Commune"
        Me.Col_Commune.Name = "Col_Commune"
        Me.Col_Commune.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Col_LibelleAnnee
        '
        Me.Col_LibelleAnnee.DataPropertyName = "LibelleAnnee"
        Me.Col_LibelleAnnee.FillWeight = 40.0!
        Me.Col_LibelleAnnee.Frozen = True
        Me.Col_LibelleAnnee.HeaderText = "An."
        Me.Col_LibelleAnnee.Name = "Col_LibelleAnnee"
        Me.Col_LibelleAnnee.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Col_LibelleAnnee.Width = 40
        '
        'Col_LibelleNumeroCommande
        '
        Me.Col_LibelleNumeroCommande.DataPropertyName = "LibelleNumeroCommande"
        Me.Col_LibelleNumeroCommande.FillWeight = 50.0!
        Me.Col_LibelleNumeroCommande.Frozen = True
        Me.Col_LibelleNumeroCommande.HeaderText = "N°"
        Me.Col_LibelleNumeroCommande.Name = "Col_LibelleNumeroCommande"
        Me.Col_LibelleNumeroCommande.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Col_LibelleNumeroCommande.Width = 50
        '
        'Col_LibelleTypePrestation
        '
        Me.Col_LibelleTypePrestation.DataPropertyName = "LibelleTypePrestation"
        Me.Col_LibelleTypePrestation.FillWeight = 170.0!
        Me.Col_LibelleTypePrestation.HeaderText = "Type de commande"
        Me.Col_LibelleTypePrestation.Name = "Col_LibelleTypePrestation"
        Me.Col_LibelleTypePrestation.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Col_LibelleTypePrestation.Width = 170
        '
        'Col_TotalTtc
        '
        Me.Col_TotalTtc.DataPropertyName = "TotalTtc"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "C2"
        Me.Col_TotalTtc.DefaultCellStyle = DataGridViewCellStyle2
        Me.Col_TotalTtc.FillWeight = 80.0!
        Me.Col_TotalTtc.HeaderText = "Tot. TTC"
        Me.Col_TotalTtc.Name = "Col_TotalTtc"
        Me.Col_TotalTtc.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Col_TotalTtc.Width = 80
        '
        'Col_CommandeValidee
        '
        Me.Col_CommandeValidee.DataPropertyName = "CommandeValidee"
        Me.Col_CommandeValidee.FillWeight = 30.0!
        Me.Col_CommandeValidee.HeaderText = "Val."
        Me.Col_CommandeValidee.Name = "Col_CommandeValidee"
        Me.Col_CommandeValidee.ToolTipText = "Commande validée"
        Me.Col_CommandeValidee.Width = 30
        '
        'Col_LibelleTypeFacture
        '
        Me.Col_LibelleTypeFacture.DataPropertyName = "LibelleTypeFacture"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Col_LibelleTypeFacture.DefaultCellStyle = DataGridViewCellStyle3
        Me.Col_LibelleTypeFacture.FillWeight = 85.0!
        Me.Col_LibelleTypeFacture.HeaderText = "Type Fact."
        Me.Col_LibelleTypeFacture.Name = "Col_LibelleTypeFacture"
        Me.Col_LibelleTypeFacture.Width = 85
        '
        'Col_NbCarnets
        '
        Me.Col_NbCarnets.DataPropertyName = "LibelleNombreCarnets"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.NullValue = Nothing
        Me.Col_NbCarnets.DefaultCellStyle = DataGridViewCellStyle4
        Me.Col_NbCarnets.FillWeight = 60.0!
        Me.Col_NbCarnets.HeaderText = "Carnets"
        Me.Col_NbCarnets.Name = "Col_NbCarnets"
        Me.Col_NbCarnets.ReadOnly = True
        Me.Col_NbCarnets.Width = 60
        '
        'Col_NbFeuillets
        '
        Me.Col_NbFeuillets.DataPropertyName = "LibelleNombreFeuillets"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.NullValue = Nothing
        Me.Col_NbFeuillets.DefaultCellStyle = DataGridViewCellStyle5
        Me.Col_NbFeuillets.FillWeight = 60.0!
        Me.Col_NbFeuillets.HeaderText = "Feuillets"
        Me.Col_NbFeuillets.Name = "Col_NbFeuillets"
        Me.Col_NbFeuillets.ReadOnly = True
        Me.Col_NbFeuillets.Width = 60
        '
        'Col_LibelleAvecBouclesR97OC
        '
        Me.Col_LibelleAvecBouclesR97OC.DataPropertyName = "LibelleAvecBouclesR97OC"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Col_LibelleAvecBouclesR97OC.DefaultCellStyle = DataGridViewCellStyle6
        Me.Col_LibelleAvecBouclesR97OC.FillWeight = 50.0!
        Me.Col_LibelleAvecBouclesR97OC.HeaderText = "R97"
        Me.Col_LibelleAvecBouclesR97OC.Name = "Col_LibelleAvecBouclesR97OC"
        Me.Col_LibelleAvecBouclesR97OC.ReadOnly = True
        Me.Col_LibelleAvecBouclesR97OC.ToolTipText = "Présence de boucles ovines/caprines R97"
        Me.Col_LibelleAvecBouclesR97OC.Width = 50
        '
        'Col_DateEditionRecu
        '
        Me.Col_DateEditionRecu.DataPropertyName = "LibelleDateEditionRecu"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Col_DateEditionRecu.DefaultCellStyle = DataGridViewCellStyle9
        Me.Col_DateEditionRecu.HeaderText = "Dt. Edit. Recu"
        Me.Col_DateEditionRecu.Name = "Col_DateEditionRecu"
        '
        'Col_DateEditBcFabricant
        '
        Me.Col_DateEditBcFabricant.DataPropertyName = "LibelleDateEditionBonFabricant"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Col_DateEditBcFabricant.DefaultCellStyle = DataGridViewCellStyle10
        Me.Col_DateEditBcFabricant.FillWeight = 120.0!
        Me.Col_DateEditBcFabricant.HeaderText = "Dt. Edit. Bon Fab."
        Me.Col_DateEditBcFabricant.Name = "Col_DateEditBcFabricant"
        Me.Col_DateEditBcFabricant.ReadOnly = True
        Me.Col_DateEditBcFabricant.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Col_DateEditBcFabricant.Width = 120
        '
        'dBindCommandes
        '
        Me.dBindCommandes.DataSource = GetType(Lordaren.Facturation.Objets.Commande)
        '
        'KryptonGroup1
        '
        Me.KryptonGroup1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonGroup1.Location = New System.Drawing.Point(0, 3)
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.ctlAnnee)
        Me.KryptonGroup1.Panel.Controls.Add(Me.ctlOrganisme)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel2)
        Me.KryptonGroup1.Panel.Controls.Add(Me.Txt_LibCategorie)
        Me.KryptonGroup1.Panel.Controls.Add(Me.Txt_IdCategorie)
        Me.KryptonGroup1.Panel.Controls.Add(Me.Lbl_Categorie)
        Me.KryptonGroup1.Size = New System.Drawing.Size(753, 64)
        Me.KryptonGroup1.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonGroup1.StateCommon.Border.Rounding = 7.0!
        Me.KryptonGroup1.TabIndex = 0
        '
        'ctlAnnee
        '
        Me.ctlAnnee.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Me.ctlAnnee.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlAnnee.Location = New System.Drawing.Point(159, 33)
        Me.ctlAnnee.Name = "ctlAnnee"
        Me.ctlAnnee.Size = New System.Drawing.Size(122, 22)
        Me.ctlAnnee.TabIndex = 7
        Me.ctlAnnee.Titre = "Campagne"
        '
        'ctlOrganisme
        '
        Me.ctlOrganisme.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Me.ctlOrganisme.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlOrganisme.ListeEnabled = False
        Me.ctlOrganisme.LoadMode = Lordaren.Winforms.KryptonToolkit.Controls.CtlOrganismeLoadMode.None
        Me.ctlOrganisme.Location = New System.Drawing.Point(6, 33)
        Me.ctlOrganisme.MinimumSize = New System.Drawing.Size(103, 20)
        Me.ctlOrganisme.Name = "ctlOrganisme"
        Me.ctlOrganisme.Size = New System.Drawing.Size(147, 22)
        Me.ctlOrganisme.TabIndex = 1
        '
        'KryptonLabel2
        '
        Me.KryptonLabel2.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        Me.KryptonLabel2.Location = New System.Drawing.Point(3, 3)
        Me.KryptonLabel2.Name = "KryptonLabel2"
        Me.KryptonLabel2.Size = New System.Drawing.Size(316, 29)
        Me.KryptonLabel2.TabIndex = 0
        Me.KryptonLabel2.Values.Text = "Sélection des commandes en cours"
        '
        'KryptonGroup2
        '
        Me.KryptonGroup2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonGroup2.Location = New System.Drawing.Point(0, 73)
        Me.KryptonGroup2.Name = "KryptonGroup2"
        '
        'KryptonGroup2.Panel
        '
        Me.KryptonGroup2.Panel.Controls.Add(Me.KryptonLabel3)
        Me.KryptonGroup2.Panel.Controls.Add(Me.GroupBoxPanel1)
        Me.KryptonGroup2.Panel.Controls.Add(Me.MultiSel_Liste)
        Me.KryptonGroup2.Panel.Controls.Add(Me.KryptonLabel1)
        Me.KryptonGroup2.Panel.Controls.Add(Me.Lbl_TypeBon)
        Me.KryptonGroup2.Panel.Controls.Add(Me.dGrid_Commandes)
        Me.KryptonGroup2.Panel.Controls.Add(Me.Btn_SupprimerCde)
        Me.KryptonGroup2.Panel.Controls.Add(Me.Btn_CreerLot)
        Me.KryptonGroup2.Panel.Controls.Add(Me.Btn_New)
        Me.KryptonGroup2.Panel.Controls.Add(Me.Btn_EditComFabr)
        Me.KryptonGroup2.Panel.Controls.Add(Me.Combo_NewCde)
        Me.KryptonGroup2.Panel.Controls.Add(Me.Btn_PrintListe)
        Me.KryptonGroup2.Panel.Controls.Add(Me.Btn_EditAllRecu)
        Me.KryptonGroup2.Size = New System.Drawing.Size(753, 418)
        Me.KryptonGroup2.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonGroup2.StateCommon.Border.Rounding = 7.0!
        Me.KryptonGroup2.TabIndex = 1
        '
        'KryptonLabel3
        '
        Me.KryptonLabel3.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        Me.KryptonLabel3.Location = New System.Drawing.Point(6, 27)
        Me.KryptonLabel3.Name = "KryptonLabel3"
        Me.KryptonLabel3.Size = New System.Drawing.Size(86, 29)
        Me.KryptonLabel3.TabIndex = 12
        Me.KryptonLabel3.Values.Text = "en cours"
        '
        'GroupBoxPanel1
        '
        Me.GroupBoxPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxPanel1.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Me.GroupBoxPanel1.Location = New System.Drawing.Point(197, 3)
        Me.GroupBoxPanel1.Name = "GroupBoxPanel1"
        '
        'GroupBoxPanel1.Panel
        '
        Me.GroupBoxPanel1.Panel.Controls.Add(Me.ckOctagri)
        Me.GroupBoxPanel1.Panel.Controls.Add(Me.btnFiltrer)
        Me.GroupBoxPanel1.Panel.Controls.Add(Me.cmbDepartement)
        Me.GroupBoxPanel1.Panel.Controls.Add(Me.ckPrelevement)
        Me.GroupBoxPanel1.Panel.Controls.Add(Me.ckFacture)
        Me.GroupBoxPanel1.Panel.Controls.Add(Me.ckRecu)
        Me.GroupBoxPanel1.Size = New System.Drawing.Size(544, 49)
        Me.GroupBoxPanel1.TabIndex = 2
        Me.GroupBoxPanel1.Values.Heading = "Filtrer les commandes"
        '
        'ckOctagri
        '
        Me.ckOctagri.Checked = True
        Me.ckOctagri.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckOctagri.Location = New System.Drawing.Point(221, 4)
        Me.ckOctagri.Name = "ckOctagri"
        Me.ckOctagri.Size = New System.Drawing.Size(74, 20)
        Me.ckOctagri.TabIndex = 3
        Me.ckOctagri.Values.Text = "OCTAGRI"
        '
        'btnFiltrer
        '
        Me.btnFiltrer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFiltrer.Location = New System.Drawing.Point(482, 0)
        Me.btnFiltrer.Name = "btnFiltrer"
        Me.btnFiltrer.Size = New System.Drawing.Size(55, 24)
        Me.btnFiltrer.TabIndex = 5
        Me.btnFiltrer.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnFiltrer.Values.Text = "Filtrer"
        '
        'cmbDepartement
        '
        Me.cmbDepartement.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDepartement.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Me.cmbDepartement.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDepartement.Location = New System.Drawing.Point(302, 2)
        Me.cmbDepartement.Name = "cmbDepartement"
        Me.cmbDepartement.Size = New System.Drawing.Size(174, 22)
        Me.cmbDepartement.TabIndex = 4
        Me.cmbDepartement.Titre = "Département"
        '
        'ckPrelevement
        '
        Me.ckPrelevement.Checked = True
        Me.ckPrelevement.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckPrelevement.Location = New System.Drawing.Point(128, 4)
        Me.ckPrelevement.Name = "ckPrelevement"
        Me.ckPrelevement.Size = New System.Drawing.Size(91, 20)
        Me.ckPrelevement.TabIndex = 2
        Me.ckPrelevement.Values.Text = "Prélèvement"
        '
        'ckFacture
        '
        Me.ckFacture.Checked = True
        Me.ckFacture.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckFacture.Location = New System.Drawing.Point(60, 4)
        Me.ckFacture.Name = "ckFacture"
        Me.ckFacture.Size = New System.Drawing.Size(63, 20)
        Me.ckFacture.TabIndex = 1
        Me.ckFacture.Values.Text = "Facture"
        '
        'ckRecu
        '
        Me.ckRecu.Checked = True
        Me.ckRecu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckRecu.Location = New System.Drawing.Point(4, 4)
        Me.ckRecu.Name = "ckRecu"
        Me.ckRecu.Size = New System.Drawing.Size(50, 20)
        Me.ckRecu.TabIndex = 0
        Me.ckRecu.Values.Text = "Reçu"
        '
        'MultiSel_Liste
        '
        Me.MultiSel_Liste.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MultiSel_Liste.Location = New System.Drawing.Point(6, 346)
        Me.MultiSel_Liste.MaximumSize = New System.Drawing.Size(50, 25)
        Me.MultiSel_Liste.MinimumSize = New System.Drawing.Size(50, 25)
        Me.MultiSel_Liste.Name = "MultiSel_Liste"
        Me.MultiSel_Liste.Size = New System.Drawing.Size(50, 25)
        Me.MultiSel_Liste.TabIndex = 4
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        Me.KryptonLabel1.Location = New System.Drawing.Point(3, 3)
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.Size = New System.Drawing.Size(198, 29)
        Me.KryptonLabel1.TabIndex = 1
        Me.KryptonLabel1.Values.Text = "Liste des commandes"
        '
        'CommandesActives
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(753, 551)
        Me.Controls.Add(Me.KryptonGroup2)
        Me.Controls.Add(Me.KryptonGroup1)
        Me.Controls.Add(Me.Btn_Fermer)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(761, 585)
        Me.Name = "CommandesActives"
        Me.ShowStatusStrip = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Commande - Gestion des commandes en cours"
        Me.Controls.SetChildIndex(Me.Btn_Fermer, 0)
        Me.Controls.SetChildIndex(Me.KryptonGroup1, 0)
        Me.Controls.SetChildIndex(Me.KryptonGroup2, 0)
        CType(Me.Combo_NewCde, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBindNewCde, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dGrid_Commandes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBindCommandes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        Me.KryptonGroup1.Panel.PerformLayout()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlAnnee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlOrganisme, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup2.Panel.ResumeLayout(False)
        Me.KryptonGroup2.Panel.PerformLayout()
        CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupBoxPanel1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxPanel1.Panel.ResumeLayout(False)
        Me.GroupBoxPanel1.Panel.PerformLayout()
        CType(Me.GroupBoxPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDepartement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MultiSel_Liste, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents dBindCommandes As BindingSource
    Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
    Private WithEvents dGrid_Commandes As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Private WithEvents Btn_CreerLot As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_EditComFabr As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_EditAllRecu As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_SupprimerCde As Krypton.Toolkit.KryptonButton
    Private WithEvents Combo_NewCde As Krypton.Toolkit.KryptonComboBox
    Private WithEvents Lbl_TypeBon As Krypton.Toolkit.KryptonLabel
    Private WithEvents Btn_New As Krypton.Toolkit.KryptonButton
    Private WithEvents dBindNewCde As BindingSource
    Private WithEvents Lbl_Categorie As Krypton.Toolkit.KryptonLabel
    Private WithEvents Txt_IdCategorie As Krypton.Toolkit.KryptonTextBox
    Private WithEvents Btn_PrintListe As Krypton.Toolkit.KryptonButton
    Private WithEvents KryptonGroup1 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonGroup2 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel2 As Krypton.Toolkit.KryptonLabel
    Private WithEvents KryptonLabel1 As Krypton.Toolkit.KryptonLabel
    Private WithEvents MultiSel_Liste As GallaTor.Winforms.KryptonToolkit.Controls.MultiSelect
    Private WithEvents ctlOrganisme As Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector
    Private WithEvents ctlAnnee As GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector
    Private WithEvents Txt_LibCategorie As Krypton.Toolkit.KryptonTextBox
    Private WithEvents GroupBoxPanel1 As GallaTor.Winforms.KryptonToolkit.Controls.GroupBoxPanel
    Private WithEvents ckPrelevement As Krypton.Toolkit.KryptonCheckBox
    Private WithEvents ckFacture As Krypton.Toolkit.KryptonCheckBox
    Private WithEvents ckRecu As Krypton.Toolkit.KryptonCheckBox
    Private WithEvents cmbDepartement As Lordaren.Winforms.KryptonToolkit.Controls.DepartementSelector
    Private WithEvents btnFiltrer As Krypton.Toolkit.KryptonButton
    Private WithEvents KryptonLabel3 As Krypton.Toolkit.KryptonLabel
    Private WithEvents ckOctagri As Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents Col_Selected As DataGridViewCheckBoxColumn
    Friend WithEvents Col_NumCheptel As DataGridViewTextBoxColumn
    Friend WithEvents Col_Nom As DataGridViewTextBoxColumn
    Friend WithEvents Col_Commune As DataGridViewTextBoxColumn
    Friend WithEvents Col_LibelleAnnee As DataGridViewTextBoxColumn
    Friend WithEvents Col_LibelleNumeroCommande As DataGridViewTextBoxColumn
    Friend WithEvents Col_LibelleTypePrestation As DataGridViewTextBoxColumn
    Friend WithEvents Col_TotalTtc As DataGridViewTextBoxColumn
    Friend WithEvents Col_CommandeValidee As DataGridViewCheckBoxColumn
    Friend WithEvents Col_LibelleTypeFacture As DataGridViewTextBoxColumn
    Friend WithEvents Col_NbCarnets As DataGridViewTextBoxColumn
    Friend WithEvents Col_NbFeuillets As DataGridViewTextBoxColumn
    Friend WithEvents Col_LibelleAvecBouclesR97OC As DataGridViewTextBoxColumn
    Friend WithEvents Col_DateEditionRecu As DataGridViewTextBoxColumn
    Friend WithEvents Col_DateEditBcFabricant As DataGridViewTextBoxColumn
End Class
End Namespace
