Namespace Forms.Compta
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class DetailLot
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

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
    <Global.System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(DetailLot))
        Dim DataGridViewCellStyle11 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Btn_Fermer = New Krypton.Toolkit.KryptonButton()
        Btn_ViewDetail = New Krypton.Toolkit.KryptonButton()
        dGrid_Factures = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
        colSelected = New DataGridViewCheckBoxColumn()
        Col_LibelleNumeroOrdre = New DataGridViewTextBoxColumn()
        Col_LibelleAnnee = New DataGridViewTextBoxColumn()
        Col_LibelleTypePrestation = New DataGridViewTextBoxColumn()
        colNumeroReferenceCommande = New DataGridViewTextBoxColumn()
        colLibelleCommandeOctagriTotalTtc = New DataGridViewTextBoxColumn()
        Col_EditFormGrid_NumCheptel = New DataGridViewTextBoxColumn()
        Col_EditFormGrid_Nom = New DataGridViewTextBoxColumn()
        Col_EditFormGrid_Commune = New DataGridViewTextBoxColumn()
        Col_TotalTtc = New DataGridViewTextBoxColumn()
        Col_LibelleNumeroTitre = New DataGridViewTextBoxColumn()
        Col_DateTitre = New DataGridViewTextBoxColumn()
        LotCdeReferenceExterne = New DataGridViewTextBoxColumn()
        dBindFactures = New BindingSource(components)
        grpFactures = New Krypton.Toolkit.KryptonGroup()
        btnRetirerFacture = New Krypton.Toolkit.KryptonButton()
        btnLinkCdeOctagri = New Krypton.Toolkit.KryptonButton()
        txtNbFactMaxToSelect = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDecimalTextBox()
        ctlMultiSelect = New GallaTor.Winforms.KryptonToolkit.Controls.MultiSelect()
        KryptonLabel1 = New Krypton.Toolkit.KryptonLabel()
        grpBilan = New Krypton.Toolkit.KryptonGroup()
        KryptonLabel2 = New Krypton.Toolkit.KryptonLabel()
        dGridTarifications = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
        NombreCotisations = New DataGridViewTextBoxColumn()
        NombreTotal = New DataGridViewTextBoxColumn()
        TarifArticleLibelle = New DataGridViewTextBoxColumn()
        MontantUnitHT = New DataGridViewTextBoxColumn()
        TotalHT = New DataGridViewTextBoxColumn()
        TauxTva = New DataGridViewTextBoxColumn()
        TotalTva = New DataGridViewTextBoxColumn()
        TotalTtc = New DataGridViewTextBoxColumn()
        dbindTarifications = New BindingSource(components)
        txtTvaCollectee = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        DataGridView1 = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
        NumeroCompteBudgetaire = New DataGridViewTextBoxColumn()
        SommeHT = New DataGridViewTextBoxColumn()
        dBindImputationsComptables = New BindingSource(components)
        KryptonSplitContainer1 = New Krypton.Toolkit.KryptonSplitContainer()
        KryptonSplitContainer2 = New Krypton.Toolkit.KryptonSplitContainer()
        KryptonGroup1 = New Krypton.Toolkit.KryptonGroup()
        CType(dGrid_Factures, ComponentModel.ISupportInitialize).BeginInit()
        CType(dBindFactures, ComponentModel.ISupportInitialize).BeginInit()
        CType(grpFactures, ComponentModel.ISupportInitialize).BeginInit()
        CType(grpFactures.Panel, ComponentModel.ISupportInitialize).BeginInit()
        grpFactures.Panel.SuspendLayout()
        CType(txtNbFactMaxToSelect, ComponentModel.ISupportInitialize).BeginInit()
        CType(ctlMultiSelect, ComponentModel.ISupportInitialize).BeginInit()
        CType(grpBilan, ComponentModel.ISupportInitialize).BeginInit()
        CType(grpBilan.Panel, ComponentModel.ISupportInitialize).BeginInit()
        grpBilan.Panel.SuspendLayout()
        CType(dGridTarifications, ComponentModel.ISupportInitialize).BeginInit()
        CType(dbindTarifications, ComponentModel.ISupportInitialize).BeginInit()
        CType(txtTvaCollectee, ComponentModel.ISupportInitialize).BeginInit()
        CType(DataGridView1, ComponentModel.ISupportInitialize).BeginInit()
        CType(dBindImputationsComptables, ComponentModel.ISupportInitialize).BeginInit()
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
        CType(KryptonGroup1, ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonGroup1.Panel, ComponentModel.ISupportInitialize).BeginInit()
        KryptonGroup1.Panel.SuspendLayout()
        SuspendLayout()
        ' 
        ' Btn_Fermer
        ' 
        Btn_Fermer.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Btn_Fermer.Location = New Point(715, 219)
        Btn_Fermer.Name = "Btn_Fermer"
        Btn_Fermer.Size = New Size(70, 27)
        Btn_Fermer.TabIndex = 1
        Btn_Fermer.Values.DropDownArrowColor = Color.Empty
        Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), Image)
        Btn_Fermer.Values.Text = "Fermer"
        ' 
        ' Btn_ViewDetail
        ' 
        Btn_ViewDetail.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Btn_ViewDetail.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Btn_ViewDetail.Location = New Point(495, 219)
        Btn_ViewDetail.Name = "Btn_ViewDetail"
        Btn_ViewDetail.Size = New Size(214, 27)
        Btn_ViewDetail.TabIndex = 22
        Btn_ViewDetail.Values.DropDownArrowColor = Color.Empty
        Btn_ViewDetail.Values.Image = CType(resources.GetObject("Btn_ViewDetail.Values.Image"), Image)
        Btn_ViewDetail.Values.Text = "Visualiser la facture s�lectionn�e"
        ' 
        ' dGrid_Factures
        ' 
        dGrid_Factures.AllowUserToAddRows = False
        dGrid_Factures.AllowUserToDeleteRows = False
        dGrid_Factures.AllowUserToResizeRows = False
        DataGridViewCellStyle11.BackColor = Color.White
        DataGridViewCellStyle11.SelectionBackColor = Color.FromArgb(CByte(49), CByte(105), CByte(198))
        DataGridViewCellStyle11.SelectionForeColor = Color.White
        dGrid_Factures.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        dGrid_Factures.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dGrid_Factures.AutoGenerateColumns = False
        dGrid_Factures.BorderStyle = BorderStyle.None
        dGrid_Factures.Columns.AddRange(New DataGridViewColumn() {colSelected, Col_LibelleNumeroOrdre, Col_LibelleAnnee, Col_LibelleTypePrestation, colNumeroReferenceCommande, colLibelleCommandeOctagriTotalTtc, Col_EditFormGrid_NumCheptel, Col_EditFormGrid_Nom, Col_EditFormGrid_Commune, Col_TotalTtc, Col_LibelleNumeroTitre, Col_DateTitre, LotCdeReferenceExterne})
        dGrid_Factures.DataSource = dBindFactures
        dGrid_Factures.DisableContextMenu = False
        dGrid_Factures.DisableTopLeftMenu = False
        dGrid_Factures.Location = New Point(10, 35)
        dGrid_Factures.Name = "dGrid_Factures"
        dGrid_Factures.RowHeadersWidth = 20
        dGrid_Factures.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dGrid_Factures.Size = New Size(775, 176)
        dGrid_Factures.TabIndex = 0
        ' 
        ' colSelected
        ' 
        colSelected.DataPropertyName = "Selected"
        colSelected.FillWeight = 20F
        colSelected.HeaderText = "*"
        colSelected.Name = "colSelected"
        colSelected.Resizable = DataGridViewTriState.False
        colSelected.SortMode = DataGridViewColumnSortMode.Automatic
        colSelected.Width = 20
        ' 
        ' Col_LibelleNumeroOrdre
        ' 
        Col_LibelleNumeroOrdre.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Col_LibelleNumeroOrdre.DataPropertyName = "LibelleNumeroOrdre"
        DataGridViewCellStyle12.Alignment = DataGridViewContentAlignment.MiddleCenter
        Col_LibelleNumeroOrdre.DefaultCellStyle = DataGridViewCellStyle12
        Col_LibelleNumeroOrdre.FillWeight = 50F
        Col_LibelleNumeroOrdre.HeaderText = "N�"
        Col_LibelleNumeroOrdre.Name = "Col_LibelleNumeroOrdre"
        Col_LibelleNumeroOrdre.ReadOnly = True
        Col_LibelleNumeroOrdre.Resizable = DataGridViewTriState.False
        Col_LibelleNumeroOrdre.Width = 47
        ' 
        ' Col_LibelleAnnee
        ' 
        Col_LibelleAnnee.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Col_LibelleAnnee.DataPropertyName = "LibelleAnnee"
        DataGridViewCellStyle13.Alignment = DataGridViewContentAlignment.MiddleCenter
        Col_LibelleAnnee.DefaultCellStyle = DataGridViewCellStyle13
        Col_LibelleAnnee.FillWeight = 40F
        Col_LibelleAnnee.HeaderText = "An."
        Col_LibelleAnnee.Name = "Col_LibelleAnnee"
        Col_LibelleAnnee.ReadOnly = True
        Col_LibelleAnnee.Resizable = DataGridViewTriState.False
        Col_LibelleAnnee.Width = 53
        ' 
        ' Col_LibelleTypePrestation
        ' 
        Col_LibelleTypePrestation.DataPropertyName = "LibelleTypePrestation"
        Col_LibelleTypePrestation.FillWeight = 110F
        Col_LibelleTypePrestation.HeaderText = "Type prestation"
        Col_LibelleTypePrestation.Name = "Col_LibelleTypePrestation"
        Col_LibelleTypePrestation.ReadOnly = True
        Col_LibelleTypePrestation.Width = 110
        ' 
        ' colNumeroReferenceCommande
        ' 
        colNumeroReferenceCommande.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        colNumeroReferenceCommande.DataPropertyName = "NumeroReferenceCommande"
        DataGridViewCellStyle14.Alignment = DataGridViewContentAlignment.MiddleCenter
        colNumeroReferenceCommande.DefaultCellStyle = DataGridViewCellStyle14
        colNumeroReferenceCommande.HeaderText = "N� Cde Octagri"
        colNumeroReferenceCommande.Name = "colNumeroReferenceCommande"
        colNumeroReferenceCommande.ReadOnly = True
        colNumeroReferenceCommande.Resizable = DataGridViewTriState.False
        colNumeroReferenceCommande.Width = 107
        ' 
        ' colLibelleCommandeOctagriTotalTtc
        ' 
        colLibelleCommandeOctagriTotalTtc.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        colLibelleCommandeOctagriTotalTtc.DataPropertyName = "LibelleCommandeOctagriTotalTtc"
        DataGridViewCellStyle15.Alignment = DataGridViewContentAlignment.MiddleRight
        colLibelleCommandeOctagriTotalTtc.DefaultCellStyle = DataGridViewCellStyle15
        colLibelleCommandeOctagriTotalTtc.FillWeight = 60F
        colLibelleCommandeOctagriTotalTtc.HeaderText = "Total Oct."
        colLibelleCommandeOctagriTotalTtc.Name = "colLibelleCommandeOctagriTotalTtc"
        colLibelleCommandeOctagriTotalTtc.ReadOnly = True
        colLibelleCommandeOctagriTotalTtc.Resizable = DataGridViewTriState.False
        colLibelleCommandeOctagriTotalTtc.ToolTipText = "Total TTC de la commande OCTAGRI"
        colLibelleCommandeOctagriTotalTtc.Width = 81
        ' 
        ' Col_EditFormGrid_NumCheptel
        ' 
        Col_EditFormGrid_NumCheptel.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Col_EditFormGrid_NumCheptel.DataPropertyName = "IdentifiantTiers"
        DataGridViewCellStyle16.Alignment = DataGridViewContentAlignment.MiddleCenter
        Col_EditFormGrid_NumCheptel.DefaultCellStyle = DataGridViewCellStyle16
        Col_EditFormGrid_NumCheptel.FillWeight = 80F
        Col_EditFormGrid_NumCheptel.HeaderText = "N� tiers"
        Col_EditFormGrid_NumCheptel.Name = "Col_EditFormGrid_NumCheptel"
        Col_EditFormGrid_NumCheptel.ReadOnly = True
        Col_EditFormGrid_NumCheptel.Resizable = DataGridViewTriState.False
        Col_EditFormGrid_NumCheptel.Width = 71
        ' 
        ' Col_EditFormGrid_Nom
        ' 
        Col_EditFormGrid_Nom.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Col_EditFormGrid_Nom.DataPropertyName = "DenominationTiers"
        Col_EditFormGrid_Nom.FillWeight = 170F
        Col_EditFormGrid_Nom.HeaderText = "Nom"
        Col_EditFormGrid_Nom.Name = "Col_EditFormGrid_Nom"
        Col_EditFormGrid_Nom.ReadOnly = True
        Col_EditFormGrid_Nom.Resizable = DataGridViewTriState.False
        Col_EditFormGrid_Nom.Width = 57
        ' 
        ' Col_EditFormGrid_Commune
        ' 
        Col_EditFormGrid_Commune.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Col_EditFormGrid_Commune.DataPropertyName = "CommuneTiers"
        Col_EditFormGrid_Commune.HeaderText = "Commune"
        Col_EditFormGrid_Commune.Name = "Col_EditFormGrid_Commune"
        Col_EditFormGrid_Commune.ReadOnly = True
        Col_EditFormGrid_Commune.Resizable = DataGridViewTriState.False
        Col_EditFormGrid_Commune.Width = 83
        ' 
        ' Col_TotalTtc
        ' 
        Col_TotalTtc.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Col_TotalTtc.DataPropertyName = "LibelleTotalTtc"
        DataGridViewCellStyle17.Alignment = DataGridViewContentAlignment.MiddleRight
        Col_TotalTtc.DefaultCellStyle = DataGridViewCellStyle17
        Col_TotalTtc.FillWeight = 60F
        Col_TotalTtc.HeaderText = "Total"
        Col_TotalTtc.Name = "Col_TotalTtc"
        Col_TotalTtc.ReadOnly = True
        Col_TotalTtc.Resizable = DataGridViewTriState.False
        Col_TotalTtc.Width = 58
        ' 
        ' Col_LibelleNumeroTitre
        ' 
        Col_LibelleNumeroTitre.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Col_LibelleNumeroTitre.DataPropertyName = "LibelleNumeroTitre"
        DataGridViewCellStyle18.Alignment = DataGridViewContentAlignment.MiddleCenter
        Col_LibelleNumeroTitre.DefaultCellStyle = DataGridViewCellStyle18
        Col_LibelleNumeroTitre.FillWeight = 60F
        Col_LibelleNumeroTitre.HeaderText = "N� tit."
        Col_LibelleNumeroTitre.Name = "Col_LibelleNumeroTitre"
        Col_LibelleNumeroTitre.ReadOnly = True
        Col_LibelleNumeroTitre.Resizable = DataGridViewTriState.False
        Col_LibelleNumeroTitre.Width = 61
        ' 
        ' Col_DateTitre
        ' 
        Col_DateTitre.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Col_DateTitre.DataPropertyName = "DateTitre"
        DataGridViewCellStyle21.Alignment = DataGridViewContentAlignment.MiddleCenter
        Col_DateTitre.DefaultCellStyle = DataGridViewCellStyle21
        Col_DateTitre.FillWeight = 80F
        Col_DateTitre.HeaderText = "Dt. titre"
        Col_DateTitre.Name = "Col_DateTitre"
        Col_DateTitre.ReadOnly = True
        Col_DateTitre.Resizable = DataGridViewTriState.False
        Col_DateTitre.Width = 70
        ' 
        ' LotCdeReferenceExterne
        ' 
        LotCdeReferenceExterne.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        LotCdeReferenceExterne.DataPropertyName = "LotCdeReferenceExterne"
        LotCdeReferenceExterne.HeaderText = "Info. Lot Commande"
        LotCdeReferenceExterne.Name = "LotCdeReferenceExterne"
        LotCdeReferenceExterne.ReadOnly = True
        LotCdeReferenceExterne.Resizable = DataGridViewTriState.False
        LotCdeReferenceExterne.Width = 131
        ' 
        ' dBindFactures
        ' 
        dBindFactures.AllowNew = False
        dBindFactures.DataSource = GetType(Lordaren.Facturation.Objets.Facture)
        ' 
        ' grpFactures
        ' 
        grpFactures.Dock = DockStyle.Fill
        grpFactures.Location = New Point(0, 0)
        grpFactures.Name = "grpFactures"
        ' 
        ' grpFactures.Panel
        ' 
        grpFactures.Panel.Controls.Add(btnRetirerFacture)
        grpFactures.Panel.Controls.Add(btnLinkCdeOctagri)
        grpFactures.Panel.Controls.Add(txtNbFactMaxToSelect)
        grpFactures.Panel.Controls.Add(ctlMultiSelect)
        grpFactures.Panel.Controls.Add(KryptonLabel1)
        grpFactures.Panel.Controls.Add(Btn_Fermer)
        grpFactures.Panel.Controls.Add(Btn_ViewDetail)
        grpFactures.Panel.Controls.Add(dGrid_Factures)
        grpFactures.Size = New Size(798, 258)
        grpFactures.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        grpFactures.StateCommon.Border.Rounding = 7F
        grpFactures.TabIndex = 3
        ' 
        ' btnRetirerFacture
        ' 
        btnRetirerFacture.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btnRetirerFacture.Enabled = False
        btnRetirerFacture.Location = New Point(556, 3)
        btnRetirerFacture.Name = "btnRetirerFacture"
        btnRetirerFacture.Size = New Size(229, 26)
        btnRetirerFacture.StateCommon.Content.Image.ImageH = Krypton.Toolkit.PaletteRelativeAlign.Near
        btnRetirerFacture.StateCommon.Content.ShortText.MultiLineH = Krypton.Toolkit.PaletteRelativeAlign.Far
        btnRetirerFacture.TabIndex = 18
        btnRetirerFacture.Values.DropDownArrowColor = Color.Empty
        btnRetirerFacture.Values.Image = CType(resources.GetObject("btnRetirerFacture.Values.Image"), Image)
        btnRetirerFacture.Values.Text = "Retirer la facture s�lectionn�e du lot"
        ' 
        ' btnLinkCdeOctagri
        ' 
        btnLinkCdeOctagri.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnLinkCdeOctagri.Enabled = False
        btnLinkCdeOctagri.Location = New Point(315, 218)
        btnLinkCdeOctagri.Name = "btnLinkCdeOctagri"
        btnLinkCdeOctagri.Size = New Size(174, 28)
        btnLinkCdeOctagri.TabIndex = 26
        btnLinkCdeOctagri.Values.DropDownArrowColor = Color.Empty
        btnLinkCdeOctagri.Values.Image = CType(resources.GetObject("btnLinkCdeOctagri.Values.Image"), Image)
        btnLinkCdeOctagri.Values.Text = "Voir la commande Octagri"
        ' 
        ' txtNbFactMaxToSelect
        ' 
        txtNbFactMaxToSelect.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        txtNbFactMaxToSelect.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        txtNbFactMaxToSelect.ContentBackColor = Color.Empty
        txtNbFactMaxToSelect.ErrorContentBackColor = Color.LightSalmon
        txtNbFactMaxToSelect.ErrorTextColor = Color.Red
        txtNbFactMaxToSelect.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtNbFactMaxToSelect.LabelText = "Nb. factures max � s�lectionner"
        txtNbFactMaxToSelect.Location = New Point(75, 221)
        txtNbFactMaxToSelect.Margin = New Padding(0)
        txtNbFactMaxToSelect.MaximumDecimales = 0
        txtNbFactMaxToSelect.MaximumValue = CDec(9999)
        txtNbFactMaxToSelect.MaxLength = 4
        txtNbFactMaxToSelect.MinimumValue = CDec(0)
        txtNbFactMaxToSelect.Name = "txtNbFactMaxToSelect"
        txtNbFactMaxToSelect.Size = New Size(221, 23)
        txtNbFactMaxToSelect.TabIndex = 25
        txtNbFactMaxToSelect.TabStop = False
        txtNbFactMaxToSelect.TextColor = Color.Empty
        txtNbFactMaxToSelect.Value = CDec(0)
        ' 
        ' ctlMultiSelect
        ' 
        ctlMultiSelect.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        ctlMultiSelect.Location = New Point(10, 219)
        ctlMultiSelect.MaximumSize = New Size(50, 27)
        ctlMultiSelect.MinimumSize = New Size(50, 27)
        ctlMultiSelect.Name = "ctlMultiSelect"
        ctlMultiSelect.Size = New Size(50, 27)
        ctlMultiSelect.TabIndex = 24
        ' 
        ' KryptonLabel1
        ' 
        KryptonLabel1.LabelStyle = Krypton.Toolkit.LabelStyle.LabelInformation
        KryptonLabel1.Location = New Point(3, 3)
        KryptonLabel1.Name = "KryptonLabel1"
        KryptonLabel1.Size = New Size(163, 29)
        KryptonLabel1.TabIndex = 23
        KryptonLabel1.Values.Text = "Liste des factures"
        ' 
        ' grpBilan
        ' 
        grpBilan.Dock = DockStyle.Fill
        grpBilan.Location = New Point(0, 0)
        grpBilan.Name = "grpBilan"
        ' 
        ' grpBilan.Panel
        ' 
        grpBilan.Panel.Controls.Add(KryptonLabel2)
        grpBilan.Panel.Controls.Add(dGridTarifications)
        grpBilan.Size = New Size(513, 144)
        grpBilan.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        grpBilan.StateCommon.Border.Rounding = 7F
        grpBilan.TabIndex = 4
        ' 
        ' KryptonLabel2
        ' 
        KryptonLabel2.LabelStyle = Krypton.Toolkit.LabelStyle.LabelInformation
        KryptonLabel2.Location = New Point(4, 3)
        KryptonLabel2.Name = "KryptonLabel2"
        KryptonLabel2.Size = New Size(67, 29)
        KryptonLabel2.TabIndex = 23
        KryptonLabel2.Values.Text = "BILAN"
        ' 
        ' dGridTarifications
        ' 
        dGridTarifications.AllowUserToAddRows = False
        dGridTarifications.AllowUserToDeleteRows = False
        dGridTarifications.AllowUserToResizeRows = False
        DataGridViewCellStyle19.BackColor = Color.White
        DataGridViewCellStyle19.SelectionBackColor = Color.FromArgb(CByte(49), CByte(105), CByte(198))
        DataGridViewCellStyle19.SelectionForeColor = Color.White
        dGridTarifications.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle19
        dGridTarifications.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dGridTarifications.AutoGenerateColumns = False
        dGridTarifications.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        dGridTarifications.BorderStyle = BorderStyle.None
        dGridTarifications.Columns.AddRange(New DataGridViewColumn() {NombreCotisations, NombreTotal, TarifArticleLibelle, MontantUnitHT, TotalHT, TauxTva, TotalTva, TotalTtc})
        dGridTarifications.DataSource = dbindTarifications
        dGridTarifications.DisableContextMenu = False
        dGridTarifications.DisableTopLeftMenu = False
        dGridTarifications.Location = New Point(75, 3)
        dGridTarifications.Name = "dGridTarifications"
        dGridTarifications.ReadOnly = True
        dGridTarifications.RowHeadersWidth = 20
        dGridTarifications.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dGridTarifications.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dGridTarifications.Size = New Size(429, 129)
        dGridTarifications.TabIndex = 24
        ' 
        ' NombreCotisations
        ' 
        NombreCotisations.DataPropertyName = "NombrePieceComptables"
        DataGridViewCellStyle20.Alignment = DataGridViewContentAlignment.MiddleCenter
        NombreCotisations.DefaultCellStyle = DataGridViewCellStyle20
        NombreCotisations.HeaderText = "Nb. Fact."
        NombreCotisations.Name = "NombreCotisations"
        NombreCotisations.ReadOnly = True
        NombreCotisations.Width = 79
        ' 
        ' NombreTotal
        ' 
        NombreTotal.DataPropertyName = "Nombre"
        DataGridViewCellStyle27.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle27.Format = "N3"
        DataGridViewCellStyle27.NullValue = Nothing
        NombreTotal.DefaultCellStyle = DataGridViewCellStyle27
        NombreTotal.HeaderText = "Nb."
        NombreTotal.Name = "NombreTotal"
        NombreTotal.ReadOnly = True
        NombreTotal.Width = 52
        ' 
        ' TarifArticleLibelle
        ' 
        TarifArticleLibelle.DataPropertyName = "Libelle"
        TarifArticleLibelle.HeaderText = "Article"
        TarifArticleLibelle.Name = "TarifArticleLibelle"
        TarifArticleLibelle.ReadOnly = True
        TarifArticleLibelle.Width = 67
        ' 
        ' MontantUnitHT
        ' 
        MontantUnitHT.DataPropertyName = "MontantUnitHT"
        DataGridViewCellStyle22.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.Format = "C2"
        MontantUnitHT.DefaultCellStyle = DataGridViewCellStyle22
        MontantUnitHT.HeaderText = "Px Unit."
        MontantUnitHT.Name = "MontantUnitHT"
        MontantUnitHT.ReadOnly = True
        MontantUnitHT.Width = 72
        ' 
        ' TotalHT
        ' 
        TotalHT.DataPropertyName = "TotalHT"
        DataGridViewCellStyle23.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.Format = "C2"
        TotalHT.DefaultCellStyle = DataGridViewCellStyle23
        TotalHT.HeaderText = "HT"
        TotalHT.Name = "TotalHT"
        TotalHT.ReadOnly = True
        TotalHT.Width = 49
        ' 
        ' TauxTva
        ' 
        TauxTva.DataPropertyName = "TauxTva"
        DataGridViewCellStyle24.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.Format = "P2"
        TauxTva.DefaultCellStyle = DataGridViewCellStyle24
        TauxTva.HeaderText = "Tx TVA"
        TauxTva.Name = "TauxTva"
        TauxTva.ReadOnly = True
        TauxTva.Width = 72
        ' 
        ' TotalTva
        ' 
        TotalTva.DataPropertyName = "TotalTva"
        DataGridViewCellStyle25.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle25.Format = "C2"
        TotalTva.DefaultCellStyle = DataGridViewCellStyle25
        TotalTva.HeaderText = "TVA"
        TotalTva.Name = "TotalTva"
        TotalTva.ReadOnly = True
        TotalTva.Width = 57
        ' 
        ' TotalTtc
        ' 
        TotalTtc.DataPropertyName = "TotalTtc"
        DataGridViewCellStyle26.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle26.Format = "C2"
        DataGridViewCellStyle26.NullValue = Nothing
        TotalTtc.DefaultCellStyle = DataGridViewCellStyle26
        TotalTtc.HeaderText = "TTC"
        TotalTtc.Name = "TotalTtc"
        TotalTtc.ReadOnly = True
        TotalTtc.Width = 55
        ' 
        ' dbindTarifications
        ' 
        dbindTarifications.DataSource = GetType(Lordaren.Facturation.Objets.TarifArticleForStats)
        ' 
        ' txtTvaCollectee
        ' 
        txtTvaCollectee.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        txtTvaCollectee.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        txtTvaCollectee.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtTvaCollectee.LabelText = "T.V.A collect�e"
        txtTvaCollectee.Location = New Point(83, 114)
        txtTvaCollectee.MaxLength = 32767
        txtTvaCollectee.Name = "txtTvaCollectee"
        txtTvaCollectee.Size = New Size(184, 22)
        txtTvaCollectee.TabIndex = 26
        txtTvaCollectee.TextAlign = HorizontalAlignment.Right
        txtTvaCollectee.TextBackColor = Color.Empty
        ' 
        ' DataGridView1
        ' 
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToDeleteRows = False
        DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = Color.White
        DataGridViewCellStyle1.SelectionBackColor = Color.FromArgb(CByte(49), CByte(105), CByte(198))
        DataGridViewCellStyle1.SelectionForeColor = Color.White
        DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        DataGridView1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        DataGridView1.AutoGenerateColumns = False
        DataGridView1.BorderStyle = BorderStyle.None
        DataGridView1.Columns.AddRange(New DataGridViewColumn() {NumeroCompteBudgetaire, SommeHT})
        DataGridView1.DataSource = dBindImputationsComptables
        DataGridView1.DisableContextMenu = False
        DataGridView1.DisableTopLeftMenu = False
        DataGridView1.Location = New Point(5, 3)
        DataGridView1.Name = "DataGridView1"
        DataGridView1.ReadOnly = True
        DataGridView1.RowHeadersWidth = 20
        DataGridView1.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridView1.Size = New Size(262, 107)
        DataGridView1.TabIndex = 25
        ' 
        ' NumeroCompteBudgetaire
        ' 
        NumeroCompteBudgetaire.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        NumeroCompteBudgetaire.DataPropertyName = "LibelleComplet"
        DataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.MiddleCenter
        NumeroCompteBudgetaire.DefaultCellStyle = DataGridViewCellStyle2
        NumeroCompteBudgetaire.HeaderText = "Compt. / Sect. Anal."
        NumeroCompteBudgetaire.Name = "NumeroCompteBudgetaire"
        NumeroCompteBudgetaire.ReadOnly = True
        ' 
        ' SommeHT
        ' 
        SommeHT.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        SommeHT.DataPropertyName = "SommeHT"
        DataGridViewCellStyle3.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "C2"
        SommeHT.DefaultCellStyle = DataGridViewCellStyle3
        SommeHT.HeaderText = "H.T"
        SommeHT.Name = "SommeHT"
        SommeHT.ReadOnly = True
        ' 
        ' dBindImputationsComptables
        ' 
        dBindImputationsComptables.DataSource = GetType(Lordaren.Facturation.Objets.BilanImputationCompta)
        ' 
        ' KryptonSplitContainer1
        ' 
        KryptonSplitContainer1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        KryptonSplitContainer1.Location = New Point(0, 86)
        KryptonSplitContainer1.Name = "KryptonSplitContainer1"
        KryptonSplitContainer1.Orientation = Orientation.Horizontal
        ' 
        ' KryptonSplitContainer1.Panel1
        ' 
        KryptonSplitContainer1.Panel1.Controls.Add(KryptonSplitContainer2)
        ' 
        ' KryptonSplitContainer1.Panel2
        ' 
        KryptonSplitContainer1.Panel2.Controls.Add(grpFactures)
        KryptonSplitContainer1.SeparatorStyle = Krypton.Toolkit.SeparatorStyle.HighProfile
        KryptonSplitContainer1.Size = New Size(798, 407)
        KryptonSplitContainer1.SplitterDistance = 144
        KryptonSplitContainer1.TabIndex = 5
        ' 
        ' KryptonSplitContainer2
        ' 
        KryptonSplitContainer2.Dock = DockStyle.Fill
        KryptonSplitContainer2.Location = New Point(0, 0)
        KryptonSplitContainer2.Name = "KryptonSplitContainer2"
        ' 
        ' KryptonSplitContainer2.Panel1
        ' 
        KryptonSplitContainer2.Panel1.Controls.Add(grpBilan)
        ' 
        ' KryptonSplitContainer2.Panel2
        ' 
        KryptonSplitContainer2.Panel2.Controls.Add(KryptonGroup1)
        KryptonSplitContainer2.SeparatorStyle = Krypton.Toolkit.SeparatorStyle.HighProfile
        KryptonSplitContainer2.Size = New Size(798, 144)
        KryptonSplitContainer2.SplitterDistance = 513
        KryptonSplitContainer2.TabIndex = 0
        ' 
        ' KryptonGroup1
        ' 
        KryptonGroup1.Dock = DockStyle.Fill
        KryptonGroup1.Location = New Point(0, 0)
        KryptonGroup1.Name = "KryptonGroup1"
        ' 
        ' KryptonGroup1.Panel
        ' 
        KryptonGroup1.Panel.Controls.Add(DataGridView1)
        KryptonGroup1.Panel.Controls.Add(txtTvaCollectee)
        KryptonGroup1.Size = New Size(280, 144)
        KryptonGroup1.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        KryptonGroup1.StateCommon.Border.Rounding = 7F
        KryptonGroup1.TabIndex = 5
        ' 
        ' DetailLot
        ' 
        AutoScaleDimensions = New SizeF(6F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        BanniereImage = CType(resources.GetObject("$this.BanniereImage"), Image)
        BanniereTexte = "%Texte%"
        BanniereTitre = "%Titre%"
        ClientSize = New Size(798, 518)
        Controls.Add(KryptonSplitContainer1)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MinimumSize = New Size(761, 450)
        Name = "DetailLot"
        ShowBanniere = True
        ShowStatusStrip = True
        StartPosition = FormStartPosition.CenterParent
        Text = "%type% - D�tail des factures"
        Controls.SetChildIndex(KryptonSplitContainer1, 0)
        CType(dGrid_Factures, ComponentModel.ISupportInitialize).EndInit()
        CType(dBindFactures, ComponentModel.ISupportInitialize).EndInit()
        CType(grpFactures.Panel, ComponentModel.ISupportInitialize).EndInit()
        grpFactures.Panel.ResumeLayout(False)
        grpFactures.Panel.PerformLayout()
        CType(grpFactures, ComponentModel.ISupportInitialize).EndInit()
        CType(txtNbFactMaxToSelect, ComponentModel.ISupportInitialize).EndInit()
        CType(ctlMultiSelect, ComponentModel.ISupportInitialize).EndInit()
        CType(grpBilan.Panel, ComponentModel.ISupportInitialize).EndInit()
        grpBilan.Panel.ResumeLayout(False)
        grpBilan.Panel.PerformLayout()
        CType(grpBilan, ComponentModel.ISupportInitialize).EndInit()
        CType(dGridTarifications, ComponentModel.ISupportInitialize).EndInit()
        CType(dbindTarifications, ComponentModel.ISupportInitialize).EndInit()
        CType(txtTvaCollectee, ComponentModel.ISupportInitialize).EndInit()
        CType(DataGridView1, ComponentModel.ISupportInitialize).EndInit()
        CType(dBindImputationsComptables, ComponentModel.ISupportInitialize).EndInit()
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
        CType(KryptonGroup1.Panel, ComponentModel.ISupportInitialize).EndInit()
        KryptonGroup1.Panel.ResumeLayout(False)
        CType(KryptonGroup1, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
    Private WithEvents dGrid_Factures As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Private WithEvents dBindFactures As BindingSource
    Private WithEvents Btn_ViewDetail As Krypton.Toolkit.KryptonButton
    Private WithEvents grpFactures As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel1 As Krypton.Toolkit.KryptonLabel
    Private WithEvents ctlMultiSelect As GallaTor.Winforms.KryptonToolkit.Controls.MultiSelect
    Private WithEvents grpBilan As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel2 As Krypton.Toolkit.KryptonLabel
    Private WithEvents dbindTarifications As BindingSource
    Private WithEvents dGridTarifications As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Private WithEvents dBindImputationsComptables As BindingSource
    Private WithEvents DataGridView1 As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Private WithEvents txtTvaCollectee As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents NumeroCompteBudgetaire As DataGridViewTextBoxColumn
    Private WithEvents SommeHT As DataGridViewTextBoxColumn
    Private WithEvents KryptonSplitContainer1 As Krypton.Toolkit.KryptonSplitContainer
    Private WithEvents KryptonSplitContainer2 As Krypton.Toolkit.KryptonSplitContainer
    Private WithEvents KryptonGroup1 As Krypton.Toolkit.KryptonGroup
    Private WithEvents NombreCotisations As DataGridViewTextBoxColumn
    Private WithEvents NombreTotal As DataGridViewTextBoxColumn
    Private WithEvents TarifArticleLibelle As DataGridViewTextBoxColumn
    Private WithEvents MontantUnitHT As DataGridViewTextBoxColumn
    Private WithEvents TotalHT As DataGridViewTextBoxColumn
    Private WithEvents TauxTva As DataGridViewTextBoxColumn
    Private WithEvents TotalTva As DataGridViewTextBoxColumn
    Private WithEvents TotalTtc As DataGridViewTextBoxColumn
    Private WithEvents txtNbFactMaxToSelect As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDecimalTextBox
    Private WithEvents btnLinkCdeOctagri As Krypton.Toolkit.KryptonButton
    Private WithEvents btnRetirerFacture As Krypton.Toolkit.KryptonButton
    Friend WithEvents colSelected As DataGridViewCheckBoxColumn
    Friend WithEvents Col_LibelleNumeroOrdre As DataGridViewTextBoxColumn
    Friend WithEvents Col_LibelleAnnee As DataGridViewTextBoxColumn
    Friend WithEvents Col_LibelleTypePrestation As DataGridViewTextBoxColumn
    Friend WithEvents colNumeroReferenceCommande As DataGridViewTextBoxColumn
    Friend WithEvents colLibelleCommandeOctagriTotalTtc As DataGridViewTextBoxColumn
    Friend WithEvents Col_EditFormGrid_NumCheptel As DataGridViewTextBoxColumn
    Friend WithEvents Col_EditFormGrid_Nom As DataGridViewTextBoxColumn
    Friend WithEvents Col_EditFormGrid_Commune As DataGridViewTextBoxColumn
    Friend WithEvents Col_TotalTtc As DataGridViewTextBoxColumn
    Friend WithEvents Col_LibelleNumeroTitre As DataGridViewTextBoxColumn
    Friend WithEvents Col_DateTitre As DataGridViewTextBoxColumn
    Friend WithEvents LotCdeReferenceExterne As DataGridViewTextBoxColumn
End Class
End Namespace
