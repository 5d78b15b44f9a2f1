Namespace Forms.Commandes
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class CommandesMasse
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CommandesMasse))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Btn_Fermer = New Krypton.Toolkit.KryptonButton()
        Me.btnAjouterArticle = New Krypton.Toolkit.KryptonButton()
        Me.btnCreerCommandes = New Krypton.Toolkit.KryptonButton()
        Me.dGridTiers = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
        Me.Col_Selected = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Col_NumCheptel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Nom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Commune = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumeroComptabiliteEVSAREL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dBindTiers = New System.Windows.Forms.BindingSource(Me.components)
        Me.KryptonGroup1 = New Krypton.Toolkit.KryptonGroup()
        Me.ctlOrganisme = New Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector()
        Me.hgrArticles = New Krypton.Toolkit.KryptonHeaderGroup()
        Me.btnEffacerArticles = New Krypton.Toolkit.KryptonButton()
        Me.txtCommentaireArticle = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Me.btnSupprimerArticle = New Krypton.Toolkit.KryptonButton()
        Me.cmbTarifsArticle = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        Me.txtQuantiteArticle = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDecimalTextBox()
        Me.dGridArticles = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
        Me.NombreElement = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TarifArticleLibelle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TarifArticleMontantUnitHT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TarifArticleTauxTva = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NetHT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NetTva = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NetTtc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Observations = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dBindArticles = New System.Windows.Forms.BindingSource(Me.components)
        Me.cmbTypeFacture = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        Me.txtObservations = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Me.txtDateValeur = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
        Me.txtDateRealisationPrestation = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
        Me.cmbPrestations = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        Me.ctlAnnee = New GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector()
        Me.KryptonLabel2 = New Krypton.Toolkit.KryptonLabel()
        Me.KryptonGroup2 = New Krypton.Toolkit.KryptonGroup()
        Me.picInfoFicher = New System.Windows.Forms.PictureBox()
        Me.btnEffacerTiers = New Krypton.Toolkit.KryptonButton()
        Me.txtNomFeuille = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Me.btnLoadTiers = New Krypton.Toolkit.KryptonButton()
        Me.btnSupprimerTiers = New Krypton.Toolkit.KryptonButton()
        Me.btnAjouterTiers = New Krypton.Toolkit.KryptonButton()
        Me.ctlTiers = New Lordaren.Winforms.KryptonToolkit.Controls.TiersSelector()
        Me.ctlOpenFile = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledOpenFileTextBox()
        Me.MultiSel_Liste = New GallaTor.Winforms.KryptonToolkit.Controls.MultiSelect()
        Me.KryptonLabel1 = New Krypton.Toolkit.KryptonLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.dGridTiers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBindTiers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        CType(Me.ctlOrganisme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hgrArticles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hgrArticles.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.hgrArticles.Panel.SuspendLayout()
        CType(Me.txtCommentaireArticle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTarifsArticle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtQuantiteArticle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dGridArticles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBindArticles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTypeFacture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtObservations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDateValeur, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDateRealisationPrestation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPrestations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctlAnnee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup2.Panel.SuspendLayout()
        CType(Me.picInfoFicher, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNomFeuille, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctlTiers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctlOpenFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MultiSel_Liste, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Btn_Fermer
        '
        Me.Btn_Fermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Fermer.Location = New System.Drawing.Point(680, 497)
        Me.Btn_Fermer.Name = "Btn_Fermer"
        Me.Btn_Fermer.Size = New System.Drawing.Size(70, 25)
        Me.Btn_Fermer.TabIndex = 1
        Me.Btn_Fermer.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), System.Drawing.Image)
        Me.Btn_Fermer.Values.Text = "Fermer"
        '
        'btnAjouterArticle
        '
        Me.btnAjouterArticle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAjouterArticle.Location = New System.Drawing.Point(541, 3)
        Me.btnAjouterArticle.Name = "btnAjouterArticle"
        Me.btnAjouterArticle.Size = New System.Drawing.Size(79, 25)
        Me.btnAjouterArticle.TabIndex = 3
        Me.btnAjouterArticle.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnAjouterArticle.Values.Image = CType(resources.GetObject("btnAjouterArticle.Values.Image"), System.Drawing.Image)
        Me.btnAjouterArticle.Values.Text = "Ajouter"
        '
        'btnCreerCommandes
        '
        Me.btnCreerCommandes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCreerCommandes.Location = New System.Drawing.Point(9, 497)
        Me.btnCreerCommandes.Name = "btnCreerCommandes"
        Me.btnCreerCommandes.Size = New System.Drawing.Size(248, 25)
        Me.btnCreerCommandes.TabIndex = 2
        Me.btnCreerCommandes.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnCreerCommandes.Values.Image = CType(resources.GetObject("btnCreerCommandes.Values.Image"), System.Drawing.Image)
        Me.btnCreerCommandes.Values.Text = "Constituer les commandes / prestations"
        '
        'dGridTiers
        '
        Me.dGridTiers.AllowUserToAddRows = False
        Me.dGridTiers.AllowUserToDeleteRows = False
        Me.dGridTiers.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(198, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        Me.dGridTiers.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dGridTiers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dGridTiers.AutoGenerateColumns = False
        Me.dGridTiers.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dGridTiers.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_Selected, Me.Col_NumCheptel, Me.Col_Nom, Me.Col_Commune, Me.NumeroComptabiliteEVSAREL})
        Me.dGridTiers.DataSource = Me.dBindTiers
        Me.dGridTiers.DisableContextMenu = False
        Me.dGridTiers.DisableTopLeftMenu = False
        Me.dGridTiers.Location = New System.Drawing.Point(6, 33)
        Me.dGridTiers.Name = "dGridTiers"
        Me.dGridTiers.RowHeadersWidth = 20
        Me.dGridTiers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGridTiers.Size = New System.Drawing.Size(729, 105)
        Me.dGridTiers.TabIndex = 1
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
        Me.Col_NumCheptel.FillWeight = 80.0!
        Me.Col_NumCheptel.Frozen = True
        Me.Col_NumCheptel.HeaderText = "Tiers"
        Me.Col_NumCheptel.Name = "Col_NumCheptel"
        Me.Col_NumCheptel.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Col_NumCheptel.Width = 80
        '
        'Col_Nom
        '
        Me.Col_Nom.DataPropertyName = "DenominationTiers"
        Me.Col_Nom.FillWeight = 190.0!
        Me.Col_Nom.Frozen = True
        Me.Col_Nom.HeaderText = "Nom"
        Me.Col_Nom.Name = "Col_Nom"
        Me.Col_Nom.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Col_Nom.Width = 200
        '
        'Col_Commune
        '
        Me.Col_Commune.DataPropertyName = "CommuneTiers"
        Me.Col_Commune.Frozen = True
        Me.Col_Commune.HeaderText = "Commune"
        Me.Col_Commune.Name = "Col_Commune"
        Me.Col_Commune.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Col_Commune.Width = 200
        '
        'NumeroComptabiliteEVSAREL
        '
        Me.NumeroComptabiliteEVSAREL.DataPropertyName = "CodeOctagri"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NumeroComptabiliteEVSAREL.DefaultCellStyle = DataGridViewCellStyle2
        Me.NumeroComptabiliteEVSAREL.Frozen = True
        Me.NumeroComptabiliteEVSAREL.HeaderText = "Code Octagri"
        Me.NumeroComptabiliteEVSAREL.Name = "NumeroComptabiliteEVSAREL"
        Me.NumeroComptabiliteEVSAREL.Width = 80
        '
        'dBindTiers
        '
        Me.dBindTiers.DataSource = GetType(Lordaren.InterServices.Objets.Tiers)
        '
        'KryptonGroup1
        '
        Me.KryptonGroup1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonGroup1.Location = New System.Drawing.Point(3, 3)
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.ctlOrganisme)
        Me.KryptonGroup1.Panel.Controls.Add(Me.hgrArticles)
        Me.KryptonGroup1.Panel.Controls.Add(Me.cmbTypeFacture)
        Me.KryptonGroup1.Panel.Controls.Add(Me.txtObservations)
        Me.KryptonGroup1.Panel.Controls.Add(Me.txtDateValeur)
        Me.KryptonGroup1.Panel.Controls.Add(Me.txtDateRealisationPrestation)
        Me.KryptonGroup1.Panel.Controls.Add(Me.cmbPrestations)
        Me.KryptonGroup1.Panel.Controls.Add(Me.ctlAnnee)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel2)
        Me.KryptonGroup1.Size = New System.Drawing.Size(747, 304)
        Me.KryptonGroup1.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonGroup1.StateCommon.Border.Rounding = 7.0!
        Me.KryptonGroup1.TabIndex = 0
        '
        'ctlOrganisme
        '
        Me.ctlOrganisme.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Me.ctlOrganisme.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlOrganisme.LoadMode = Lordaren.Winforms.KryptonToolkit.Controls.CtlOrganismeLoadMode.SelfOrganismes
        Me.ctlOrganisme.Location = New System.Drawing.Point(6, 33)
        Me.ctlOrganisme.Name = "ctlOrganisme"
        Me.ctlOrganisme.Size = New System.Drawing.Size(147, 22)
        Me.ctlOrganisme.TabIndex = 1
        '
        'hgrArticles
        '
        Me.hgrArticles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hgrArticles.HeaderVisibleSecondary = False
        Me.hgrArticles.Location = New System.Drawing.Point(6, 83)
        Me.hgrArticles.Name = "hgrArticles"
        '
        'hgrArticles.Panel
        '
        Me.hgrArticles.Panel.Controls.Add(Me.btnEffacerArticles)
        Me.hgrArticles.Panel.Controls.Add(Me.txtCommentaireArticle)
        Me.hgrArticles.Panel.Controls.Add(Me.btnSupprimerArticle)
        Me.hgrArticles.Panel.Controls.Add(Me.cmbTarifsArticle)
        Me.hgrArticles.Panel.Controls.Add(Me.txtQuantiteArticle)
        Me.hgrArticles.Panel.Controls.Add(Me.dGridArticles)
        Me.hgrArticles.Panel.Controls.Add(Me.btnAjouterArticle)
        Me.hgrArticles.Size = New System.Drawing.Size(724, 209)
        Me.hgrArticles.StateCommon.HeaderPrimary.Back.Color1 = System.Drawing.Color.White
        Me.hgrArticles.StateCommon.HeaderPrimary.Back.Color2 = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.hgrArticles.TabIndex = 8
        Me.hgrArticles.ValuesPrimary.Heading = "Listes des articles facturés"
        Me.hgrArticles.ValuesPrimary.Image = CType(resources.GetObject("hgrArticles.ValuesPrimary.Image"), System.Drawing.Image)
        '
        'btnEffacerArticles
        '
        Me.btnEffacerArticles.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEffacerArticles.Location = New System.Drawing.Point(541, 34)
        Me.btnEffacerArticles.Name = "btnEffacerArticles"
        Me.btnEffacerArticles.Size = New System.Drawing.Size(178, 25)
        Me.btnEffacerArticles.TabIndex = 6
        Me.btnEffacerArticles.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnEffacerArticles.Values.Image = CType(resources.GetObject("btnEffacerArticles.Values.Image"), System.Drawing.Image)
        Me.btnEffacerArticles.Values.Text = "Effacer la liste des articles"
        '
        'txtCommentaireArticle
        '
        Me.txtCommentaireArticle.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Me.txtCommentaireArticle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCommentaireArticle.LabelText = "Commentaire"
        Me.txtCommentaireArticle.Location = New System.Drawing.Point(3, 37)
        Me.txtCommentaireArticle.MaxLength = 32767
        Me.txtCommentaireArticle.Name = "txtCommentaireArticle"
        Me.txtCommentaireArticle.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCommentaireArticle.Size = New System.Drawing.Size(530, 22)
        Me.txtCommentaireArticle.TabIndex = 2
        Me.txtCommentaireArticle.TextBackColor = System.Drawing.Color.Empty
        '
        'btnSupprimerArticle
        '
        Me.btnSupprimerArticle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSupprimerArticle.Location = New System.Drawing.Point(625, 3)
        Me.btnSupprimerArticle.Name = "btnSupprimerArticle"
        Me.btnSupprimerArticle.Size = New System.Drawing.Size(94, 25)
        Me.btnSupprimerArticle.TabIndex = 4
        Me.btnSupprimerArticle.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnSupprimerArticle.Values.Image = CType(resources.GetObject("btnSupprimerArticle.Values.Image"), System.Drawing.Image)
        Me.btnSupprimerArticle.Values.Text = "Supprimer"
        '
        'cmbTarifsArticle
        '
        Me.cmbTarifsArticle.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Me.cmbTarifsArticle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTarifsArticle.Location = New System.Drawing.Point(102, 6)
        Me.cmbTarifsArticle.Name = "cmbTarifsArticle"
        Me.cmbTarifsArticle.Size = New System.Drawing.Size(431, 22)
        Me.cmbTarifsArticle.TabIndex = 1
        Me.cmbTarifsArticle.Titre = "Article"
        '
        'txtQuantiteArticle
        '
        Me.txtQuantiteArticle.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Me.txtQuantiteArticle.ContentBackColor = System.Drawing.Color.Empty
        Me.txtQuantiteArticle.ErrorContentBackColor = System.Drawing.Color.LightSalmon
        Me.txtQuantiteArticle.ErrorTextColor = System.Drawing.Color.Red
        Me.txtQuantiteArticle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuantiteArticle.LabelText = "Quantité"
        Me.txtQuantiteArticle.Location = New System.Drawing.Point(3, 6)
        Me.txtQuantiteArticle.Margin = New System.Windows.Forms.Padding(0)
        Me.txtQuantiteArticle.MaximumValue = New Decimal(New Integer() {-1, -1, -1, 0})
        Me.txtQuantiteArticle.MinimumValue = New Decimal(New Integer() {-1, -1, -1, -2147483648})
        Me.txtQuantiteArticle.Name = "txtQuantiteArticle"
        Me.txtQuantiteArticle.ShowZero = True
        Me.txtQuantiteArticle.Size = New System.Drawing.Size(98, 23)
        Me.txtQuantiteArticle.TabIndex = 0
        Me.txtQuantiteArticle.TextColor = System.Drawing.Color.Empty
        Me.txtQuantiteArticle.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'dGridArticles
        '
        Me.dGridArticles.AllowUserToAddRows = False
        Me.dGridArticles.AllowUserToDeleteRows = False
        Me.dGridArticles.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(198, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.White
        Me.dGridArticles.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dGridArticles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dGridArticles.AutoGenerateColumns = False
        Me.dGridArticles.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dGridArticles.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NombreElement, Me.TarifArticleLibelle, Me.TarifArticleMontantUnitHT, Me.TarifArticleTauxTva, Me.NetHT, Me.NetTva, Me.NetTtc, Me.Observations})
        Me.dGridArticles.DataSource = Me.dBindArticles
        Me.dGridArticles.DisableContextMenu = False
        Me.dGridArticles.DisableTopLeftMenu = False
        Me.dGridArticles.Location = New System.Drawing.Point(3, 65)
        Me.dGridArticles.Name = "dGridArticles"
        Me.dGridArticles.ReadOnly = True
        Me.dGridArticles.RowHeadersWidth = 20
        Me.dGridArticles.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGridArticles.Size = New System.Drawing.Size(716, 124)
        Me.dGridArticles.TabIndex = 5
        '
        'NombreElement
        '
        Me.NombreElement.DataPropertyName = "NombreElement"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NombreElement.DefaultCellStyle = DataGridViewCellStyle4
        Me.NombreElement.HeaderText = "Nb."
        Me.NombreElement.Name = "NombreElement"
        Me.NombreElement.ReadOnly = True
        Me.NombreElement.Width = 50
        '
        'TarifArticleLibelle
        '
        Me.TarifArticleLibelle.DataPropertyName = "TarifArticleLibelle"
        Me.TarifArticleLibelle.HeaderText = "Libelle"
        Me.TarifArticleLibelle.Name = "TarifArticleLibelle"
        Me.TarifArticleLibelle.ReadOnly = True
        Me.TarifArticleLibelle.Width = 200
        '
        'TarifArticleMontantUnitHT
        '
        Me.TarifArticleMontantUnitHT.DataPropertyName = "TarifArticleMontantUnitHT"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "C2"
        Me.TarifArticleMontantUnitHT.DefaultCellStyle = DataGridViewCellStyle5
        Me.TarifArticleMontantUnitHT.HeaderText = "Prix Unit."
        Me.TarifArticleMontantUnitHT.Name = "TarifArticleMontantUnitHT"
        Me.TarifArticleMontantUnitHT.ReadOnly = True
        Me.TarifArticleMontantUnitHT.Width = 60
        '
        'TarifArticleTauxTva
        '
        Me.TarifArticleTauxTva.DataPropertyName = "TarifArticleTauxTva"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Format = "P2"
        Me.TarifArticleTauxTva.DefaultCellStyle = DataGridViewCellStyle6
        Me.TarifArticleTauxTva.HeaderText = "% TVA"
        Me.TarifArticleTauxTva.Name = "TarifArticleTauxTva"
        Me.TarifArticleTauxTva.ReadOnly = True
        Me.TarifArticleTauxTva.Width = 50
        '
        'NetHT
        '
        Me.NetHT.DataPropertyName = "NetHT"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "C2"
        Me.NetHT.DefaultCellStyle = DataGridViewCellStyle7
        Me.NetHT.HeaderText = "Tot. HT"
        Me.NetHT.Name = "NetHT"
        Me.NetHT.ReadOnly = True
        Me.NetHT.Width = 80
        '
        'NetTva
        '
        Me.NetTva.DataPropertyName = "NetTva"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "C2"
        Me.NetTva.DefaultCellStyle = DataGridViewCellStyle8
        Me.NetTva.HeaderText = "Tot. TVA"
        Me.NetTva.Name = "NetTva"
        Me.NetTva.ReadOnly = True
        Me.NetTva.Width = 80
        '
        'NetTtc
        '
        Me.NetTtc.DataPropertyName = "NetTtc"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "C2"
        Me.NetTtc.DefaultCellStyle = DataGridViewCellStyle9
        Me.NetTtc.HeaderText = "Tot. TTC"
        Me.NetTtc.Name = "NetTtc"
        Me.NetTtc.ReadOnly = True
        Me.NetTtc.Width = 80
        '
        'Observations
        '
        Me.Observations.DataPropertyName = "Observations"
        Me.Observations.HeaderText = "Observations"
        Me.Observations.Name = "Observations"
        Me.Observations.ReadOnly = True
        Me.Observations.Width = 150
        '
        'dBindArticles
        '
        Me.dBindArticles.DataSource = GetType(Lordaren.Facturation.Objets.CdeArticle)
        '
        'cmbTypeFacture
        '
        Me.cmbTypeFacture.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTypeFacture.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Me.cmbTypeFacture.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTypeFacture.Location = New System.Drawing.Point(539, 6)
        Me.cmbTypeFacture.Name = "cmbTypeFacture"
        Me.cmbTypeFacture.Size = New System.Drawing.Size(191, 22)
        Me.cmbTypeFacture.TabIndex = 4
        Me.cmbTypeFacture.Titre = "Mode"
        '
        'txtObservations
        '
        Me.txtObservations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtObservations.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Me.txtObservations.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObservations.LabelText = "Observations"
        Me.txtObservations.Location = New System.Drawing.Point(212, 59)
        Me.txtObservations.MaxLength = 32767
        Me.txtObservations.Name = "txtObservations"
        Me.txtObservations.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtObservations.Size = New System.Drawing.Size(518, 22)
        Me.txtObservations.TabIndex = 7
        Me.txtObservations.TextBackColor = System.Drawing.Color.Empty
        '
        'txtDateValeur
        '
        Me.txtDateValeur.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDateValeur.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Me.txtDateValeur.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateValeur.LabelText = "du"
        Me.txtDateValeur.Location = New System.Drawing.Point(520, 33)
        Me.txtDateValeur.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.txtDateValeur.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.txtDateValeur.Name = "txtDateValeur"
        Me.txtDateValeur.Size = New System.Drawing.Size(109, 21)
        Me.txtDateValeur.TabIndex = 3
        '
        'txtDateRealisationPrestation
        '
        Me.txtDateRealisationPrestation.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Me.txtDateRealisationPrestation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateRealisationPrestation.LabelText = "Prestation réalisée le"
        Me.txtDateRealisationPrestation.Location = New System.Drawing.Point(6, 59)
        Me.txtDateRealisationPrestation.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.txtDateRealisationPrestation.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.txtDateRealisationPrestation.Name = "txtDateRealisationPrestation"
        Me.txtDateRealisationPrestation.Size = New System.Drawing.Size(200, 21)
        Me.txtDateRealisationPrestation.TabIndex = 6
        '
        'cmbPrestations
        '
        Me.cmbPrestations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPrestations.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Me.cmbPrestations.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPrestations.Location = New System.Drawing.Point(159, 33)
        Me.cmbPrestations.Name = "cmbPrestations"
        Me.cmbPrestations.Size = New System.Drawing.Size(355, 22)
        Me.cmbPrestations.TabIndex = 2
        Me.cmbPrestations.Titre = "Prestation"
        '
        'ctlAnnee
        '
        Me.ctlAnnee.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlAnnee.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Me.ctlAnnee.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlAnnee.ListeEnabled = False
        Me.ctlAnnee.Location = New System.Drawing.Point(632, 33)
        Me.ctlAnnee.Name = "ctlAnnee"
        Me.ctlAnnee.Size = New System.Drawing.Size(98, 22)
        Me.ctlAnnee.TabIndex = 5
        '
        'KryptonLabel2
        '
        Me.KryptonLabel2.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        Me.KryptonLabel2.Location = New System.Drawing.Point(3, 3)
        Me.KryptonLabel2.Name = "KryptonLabel2"
        Me.KryptonLabel2.Size = New System.Drawing.Size(324, 29)
        Me.KryptonLabel2.TabIndex = 0
        Me.KryptonLabel2.Values.Text = "Constitution de la prestation ""type"""
        '
        'KryptonGroup2
        '
        Me.KryptonGroup2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonGroup2.Location = New System.Drawing.Point(3, 313)
        Me.KryptonGroup2.Name = "KryptonGroup2"
        '
        'KryptonGroup2.Panel
        '
        Me.KryptonGroup2.Panel.Controls.Add(Me.picInfoFicher)
        Me.KryptonGroup2.Panel.Controls.Add(Me.btnEffacerTiers)
        Me.KryptonGroup2.Panel.Controls.Add(Me.txtNomFeuille)
        Me.KryptonGroup2.Panel.Controls.Add(Me.btnLoadTiers)
        Me.KryptonGroup2.Panel.Controls.Add(Me.btnSupprimerTiers)
        Me.KryptonGroup2.Panel.Controls.Add(Me.btnAjouterTiers)
        Me.KryptonGroup2.Panel.Controls.Add(Me.ctlTiers)
        Me.KryptonGroup2.Panel.Controls.Add(Me.ctlOpenFile)
        Me.KryptonGroup2.Panel.Controls.Add(Me.MultiSel_Liste)
        Me.KryptonGroup2.Panel.Controls.Add(Me.KryptonLabel1)
        Me.KryptonGroup2.Panel.Controls.Add(Me.dGridTiers)
        Me.KryptonGroup2.Size = New System.Drawing.Size(747, 178)
        Me.KryptonGroup2.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonGroup2.StateCommon.Border.Rounding = 7.0!
        Me.KryptonGroup2.TabIndex = 1
        '
        'picInfoFicher
        '
        Me.picInfoFicher.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picInfoFicher.BackColor = System.Drawing.Color.Transparent
        Me.picInfoFicher.Image = CType(resources.GetObject("picInfoFicher.Image"), System.Drawing.Image)
        Me.picInfoFicher.Location = New System.Drawing.Point(495, 150)
        Me.picInfoFicher.Name = "picInfoFicher"
        Me.picInfoFicher.Size = New System.Drawing.Size(16, 16)
        Me.picInfoFicher.TabIndex = 10
        Me.picInfoFicher.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picInfoFicher, "Cliquez ici pour l'aide concernant la structure du fichier Excel")
        '
        'btnEffacerTiers
        '
        Me.btnEffacerTiers.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEffacerTiers.Location = New System.Drawing.Point(583, 3)
        Me.btnEffacerTiers.Name = "btnEffacerTiers"
        Me.btnEffacerTiers.Size = New System.Drawing.Size(152, 25)
        Me.btnEffacerTiers.TabIndex = 9
        Me.btnEffacerTiers.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnEffacerTiers.Values.Image = CType(resources.GetObject("btnEffacerTiers.Values.Image"), System.Drawing.Image)
        Me.btnEffacerTiers.Values.Text = "Effacer la liste des tiers"
        '
        'txtNomFeuille
        '
        Me.txtNomFeuille.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNomFeuille.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Me.txtNomFeuille.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomFeuille.LabelText = "Nom de la feuille"
        Me.txtNomFeuille.Location = New System.Drawing.Point(508, 146)
        Me.txtNomFeuille.MaxLength = 32767
        Me.txtNomFeuille.Name = "txtNomFeuille"
        Me.txtNomFeuille.Size = New System.Drawing.Size(147, 22)
        Me.txtNomFeuille.TabIndex = 8
        Me.txtNomFeuille.TextBackColor = System.Drawing.Color.Empty
        '
        'btnLoadTiers
        '
        Me.btnLoadTiers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoadTiers.Location = New System.Drawing.Point(662, 144)
        Me.btnLoadTiers.Name = "btnLoadTiers"
        Me.btnLoadTiers.Size = New System.Drawing.Size(73, 25)
        Me.btnLoadTiers.TabIndex = 7
        Me.btnLoadTiers.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnLoadTiers.Values.Image = CType(resources.GetObject("btnLoadTiers.Values.Image"), System.Drawing.Image)
        Me.btnLoadTiers.Values.Text = "Charger"
        '
        'btnSupprimerTiers
        '
        Me.btnSupprimerTiers.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSupprimerTiers.Location = New System.Drawing.Point(495, 3)
        Me.btnSupprimerTiers.Name = "btnSupprimerTiers"
        Me.btnSupprimerTiers.Size = New System.Drawing.Size(82, 25)
        Me.btnSupprimerTiers.TabIndex = 4
        Me.btnSupprimerTiers.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnSupprimerTiers.Values.Image = CType(resources.GetObject("btnSupprimerTiers.Values.Image"), System.Drawing.Image)
        Me.btnSupprimerTiers.Values.Text = "Supprimer"
        '
        'btnAjouterTiers
        '
        Me.btnAjouterTiers.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAjouterTiers.Location = New System.Drawing.Point(408, 3)
        Me.btnAjouterTiers.Name = "btnAjouterTiers"
        Me.btnAjouterTiers.Size = New System.Drawing.Size(79, 25)
        Me.btnAjouterTiers.TabIndex = 3
        Me.btnAjouterTiers.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnAjouterTiers.Values.Image = CType(resources.GetObject("btnAjouterTiers.Values.Image"), System.Drawing.Image)
        Me.btnAjouterTiers.Values.Text = "Ajouter"
        '
        'ctlTiers
        '
        Me.ctlTiers.AllowedTiers = Lordaren.InterServices.Objets.TiersFilterMode.ClientsEtFournisseurs
        Me.ctlTiers.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlTiers.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Me.ctlTiers.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlTiers.Location = New System.Drawing.Point(282, 5)
        Me.ctlTiers.Name = "ctlTiers"
        Me.ctlTiers.Size = New System.Drawing.Size(120, 23)
        Me.ctlTiers.TabIndex = 2
        '
        'ctlOpenFile
        '
        Me.ctlOpenFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlOpenFile.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Me.ctlOpenFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlOpenFile.LabelText = "Fichier de tiers à charger"
        Me.ctlOpenFile.Location = New System.Drawing.Point(62, 146)
        Me.ctlOpenFile.Name = "ctlOpenFile"
        Me.ctlOpenFile.Size = New System.Drawing.Size(430, 22)
        Me.ctlOpenFile.TabIndex = 5
        '
        'MultiSel_Liste
        '
        Me.MultiSel_Liste.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MultiSel_Liste.Location = New System.Drawing.Point(6, 144)
        Me.MultiSel_Liste.MaximumSize = New System.Drawing.Size(50, 25)
        Me.MultiSel_Liste.MinimumSize = New System.Drawing.Size(50, 25)
        Me.MultiSel_Liste.Name = "MultiSel_Liste"
        Me.MultiSel_Liste.Size = New System.Drawing.Size(50, 25)
        Me.MultiSel_Liste.TabIndex = 6
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        Me.KryptonLabel1.Location = New System.Drawing.Point(3, 3)
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.Size = New System.Drawing.Size(206, 29)
        Me.KryptonLabel1.TabIndex = 0
        Me.KryptonLabel1.Values.Text = "Liste des tiers facturés"
        '
        'CommandesMasse
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(753, 551)
        Me.Controls.Add(Me.KryptonGroup2)
        Me.Controls.Add(Me.KryptonGroup1)
        Me.Controls.Add(Me.Btn_Fermer)
        Me.Controls.Add(Me.btnCreerCommandes)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(761, 585)
        Me.Name = "CommandesMasse"
        Me.ShowStatusStrip = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Commande - Saisie de commandes en masse"
        Me.Controls.SetChildIndex(Me.btnCreerCommandes, 0)
        Me.Controls.SetChildIndex(Me.Btn_Fermer, 0)
        Me.Controls.SetChildIndex(Me.KryptonGroup1, 0)
        Me.Controls.SetChildIndex(Me.KryptonGroup2, 0)
        CType(Me.dGridTiers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBindTiers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        Me.KryptonGroup1.Panel.PerformLayout()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlOrganisme, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.hgrArticles.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hgrArticles.Panel.ResumeLayout(False)
        CType(Me.hgrArticles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommentaireArticle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTarifsArticle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtQuantiteArticle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dGridArticles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBindArticles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTypeFacture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtObservations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDateValeur, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDateRealisationPrestation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPrestations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlAnnee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup2.Panel.ResumeLayout(False)
        Me.KryptonGroup2.Panel.PerformLayout()
        CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picInfoFicher, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNomFeuille, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlTiers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlOpenFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MultiSel_Liste, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents dBindTiers As BindingSource
    Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
    Private WithEvents dGridTiers As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Private WithEvents btnCreerCommandes As Krypton.Toolkit.KryptonButton
    Private WithEvents btnAjouterArticle As Krypton.Toolkit.KryptonButton
    Private WithEvents KryptonGroup1 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonGroup2 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel2 As Krypton.Toolkit.KryptonLabel
    Private WithEvents KryptonLabel1 As Krypton.Toolkit.KryptonLabel
    Private WithEvents MultiSel_Liste As GallaTor.Winforms.KryptonToolkit.Controls.MultiSelect
    Private WithEvents ctlAnnee As GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector
    Private WithEvents cmbPrestations As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Private WithEvents txtObservations As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents txtDateValeur As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents txtDateRealisationPrestation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents cmbTypeFacture As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Private WithEvents dGridArticles As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Private WithEvents dBindArticles As BindingSource
    Private WithEvents hgrArticles As Krypton.Toolkit.KryptonHeaderGroup
    Private WithEvents txtCommentaireArticle As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents btnSupprimerArticle As Krypton.Toolkit.KryptonButton
    Private WithEvents cmbTarifsArticle As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Private WithEvents txtQuantiteArticle As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDecimalTextBox
    Private WithEvents ctlOrganisme As Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector
    Private WithEvents NombreElement As DataGridViewTextBoxColumn
    Private WithEvents TarifArticleLibelle As DataGridViewTextBoxColumn
    Private WithEvents TarifArticleMontantUnitHT As DataGridViewTextBoxColumn
    Private WithEvents TarifArticleTauxTva As DataGridViewTextBoxColumn
    Private WithEvents NetHT As DataGridViewTextBoxColumn
    Private WithEvents NetTva As DataGridViewTextBoxColumn
    Private WithEvents NetTtc As DataGridViewTextBoxColumn
    Private WithEvents Observations As DataGridViewTextBoxColumn
    Private WithEvents ctlTiers As Lordaren.Winforms.KryptonToolkit.Controls.TiersSelector
    Private WithEvents ctlOpenFile As GallaTor.Winforms.KryptonToolkit.Controls.LabeledOpenFileTextBox
    Private WithEvents btnSupprimerTiers As Krypton.Toolkit.KryptonButton
    Private WithEvents btnAjouterTiers As Krypton.Toolkit.KryptonButton
    Private WithEvents btnLoadTiers As Krypton.Toolkit.KryptonButton
    Private WithEvents txtNomFeuille As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents btnEffacerArticles As Krypton.Toolkit.KryptonButton
    Private WithEvents btnEffacerTiers As Krypton.Toolkit.KryptonButton
    Private WithEvents picInfoFicher As PictureBox
    Private WithEvents ToolTip1 As ToolTip
    Private WithEvents Col_Selected As DataGridViewCheckBoxColumn
    Private WithEvents Col_NumCheptel As DataGridViewTextBoxColumn
    Private WithEvents Col_Nom As DataGridViewTextBoxColumn
    Private WithEvents Col_Commune As DataGridViewTextBoxColumn
    Private WithEvents NumeroComptabiliteEVSAREL As DataGridViewTextBoxColumn
End Class
End Namespace
