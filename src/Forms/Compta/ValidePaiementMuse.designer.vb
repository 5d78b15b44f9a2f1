Namespace Forms.Compta
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("WinformsDesigner", "1.0.0.0")> _
Partial Public NotInheritable Class ValidePaiementMuse
  Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

  Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ValidePaiementMuse))
    Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Me.PictureBox1 = New System.Windows.Forms.PictureBox()
    Me.Label1 = New Krypton.Toolkit.KryptonLabel()
    Me.Btn_ChangerMode = New Krypton.Toolkit.KryptonButton()
    Me.cmbModeVisualisation = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
    Me.Btn_ValiderMode = New Krypton.Toolkit.KryptonButton()
    Me.Btn_Fermer = New Krypton.Toolkit.KryptonButton()
    Me.Btn_PrintListe = New Krypton.Toolkit.KryptonButton()
    Me.dGrid_Factures = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
    Me.LibNumTitre = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.col_DateTitre = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.colDerniereDatePaiement = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.LibStatutCourt = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.NumTiers = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.LibTypePrestation = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.NomDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Commune = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.TotalTTC = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Paiement_MontantPaye = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.ResteAPayer = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.dBind_Paiements = New System.Windows.Forms.BindingSource(Me.components)
    Me.KryptonGroup1 = New Krypton.Toolkit.KryptonGroup()
    Me.ctlAnnee = New GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector()
    Me.ctlOrganisme = New Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector()
    Me.KryptonLabel1 = New Krypton.Toolkit.KryptonLabel()
    Me.KryptonGroup2 = New Krypton.Toolkit.KryptonGroup()
    Me.grpMajEtatRestes = New GallaTor.Winforms.KryptonToolkit.Controls.GroupBoxPanel()
    Me.txtDtDernMajRestes = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
    Me.txtUserMajRestes = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
    Me.grpInfoUtilisation = New Krypton.Toolkit.KryptonGroup()
    Me.lblGridFactures = New Krypton.Toolkit.KryptonLabel()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.cmbModeVisualisation, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dGrid_Factures, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dBind_Paiements, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.KryptonGroup1.Panel.SuspendLayout()
    CType(Me.ctlAnnee, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.ctlOrganisme, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.KryptonGroup2.Panel.SuspendLayout()
    CType(Me.grpMajEtatRestes, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.grpMajEtatRestes.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.grpMajEtatRestes.Panel.SuspendLayout()
    CType(Me.txtDtDernMajRestes, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtUserMajRestes, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.grpInfoUtilisation, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.grpInfoUtilisation.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.grpInfoUtilisation.Panel.SuspendLayout()
    Me.SuspendLayout()
    '
    'PictureBox1
    '
    Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
    Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
    Me.PictureBox1.Location = New System.Drawing.Point(1, 3)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(48, 52)
    Me.PictureBox1.TabIndex = 1
    Me.PictureBox1.TabStop = False
    '
    'Label1
    '
    Me.Label1.LabelStyle = CType(11, Krypton.Toolkit.LabelStyle)
    Me.Label1.Location = New System.Drawing.Point(61, 9)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(503, 54)
    Me.Label1.TabIndex = 2
    Me.Label1.Values.Text = resources.GetString("Label1.Values.Text")
    '
    'Btn_ChangerMode
    '
    Me.Btn_ChangerMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Btn_ChangerMode.Location = New System.Drawing.Point(519, 63)
    Me.Btn_ChangerMode.Name = "Btn_ChangerMode"
    Me.Btn_ChangerMode.Size = New System.Drawing.Size(216, 26)
    Me.Btn_ChangerMode.TabIndex = 8
    Me.Btn_ChangerMode.Values.DropDownArrowColor = System.Drawing.Color.Empty
    Me.Btn_ChangerMode.Values.Image = CType(resources.GetObject("Btn_ChangerMode.Values.Image"), System.Drawing.Image)
    Me.Btn_ChangerMode.Values.Text = "Changer de mode de visualisation"
    '
    'cmbModeVisualisation
    '
    Me.cmbModeVisualisation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmbModeVisualisation.BackColor = System.Drawing.Color.White
    Me.cmbModeVisualisation.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.ControlGridBrush
    Me.cmbModeVisualisation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmbModeVisualisation.Location = New System.Drawing.Point(386, 34)
    Me.cmbModeVisualisation.Name = "cmbModeVisualisation"
    Me.cmbModeVisualisation.Size = New System.Drawing.Size(425, 22)
    Me.cmbModeVisualisation.TabIndex = 3
    Me.cmbModeVisualisation.Titre = "Mode de visualisation"
    '
    'Btn_ValiderMode
    '
    Me.Btn_ValiderMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Btn_ValiderMode.Location = New System.Drawing.Point(309, 63)
    Me.Btn_ValiderMode.Name = "Btn_ValiderMode"
    Me.Btn_ValiderMode.Size = New System.Drawing.Size(204, 26)
    Me.Btn_ValiderMode.TabIndex = 4
    Me.Btn_ValiderMode.Values.DropDownArrowColor = System.Drawing.Color.Empty
    Me.Btn_ValiderMode.Values.Image = CType(resources.GetObject("Btn_ValiderMode.Values.Image"), System.Drawing.Image)
    Me.Btn_ValiderMode.Values.Text = "Valider ce mode de visualisation"
    '
    'Btn_Fermer
    '
    Me.Btn_Fermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Btn_Fermer.Location = New System.Drawing.Point(741, 63)
    Me.Btn_Fermer.Name = "Btn_Fermer"
    Me.Btn_Fermer.Size = New System.Drawing.Size(70, 26)
    Me.Btn_Fermer.TabIndex = 5
    Me.Btn_Fermer.Values.DropDownArrowColor = System.Drawing.Color.Empty
    Me.Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), System.Drawing.Image)
    Me.Btn_Fermer.Values.Text = "Fermer"
    '
    'Btn_PrintListe
    '
    Me.Btn_PrintListe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Btn_PrintListe.Location = New System.Drawing.Point(692, 349)
    Me.Btn_PrintListe.Name = "Btn_PrintListe"
    Me.Btn_PrintListe.Size = New System.Drawing.Size(115, 28)
    Me.Btn_PrintListe.TabIndex = 21
    Me.Btn_PrintListe.Values.DropDownArrowColor = System.Drawing.Color.Empty
    Me.Btn_PrintListe.Values.Image = CType(resources.GetObject("Btn_PrintListe.Values.Image"), System.Drawing.Image)
    Me.Btn_PrintListe.Values.Text = "Imprimer la liste"
    '
    'dGrid_Factures
    '
    Me.dGrid_Factures.AllowUserToAddRows = False
    Me.dGrid_Factures.AllowUserToDeleteRows = False
    Me.dGrid_Factures.AllowUserToResizeRows = False
    DataGridViewCellStyle39.BackColor = System.Drawing.Color.White
    DataGridViewCellStyle39.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(198, Byte), Integer))
    DataGridViewCellStyle39.SelectionForeColor = System.Drawing.Color.White
    Me.dGrid_Factures.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle39
    Me.dGrid_Factures.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.dGrid_Factures.AutoGenerateColumns = False
    Me.dGrid_Factures.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.dGrid_Factures.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LibNumTitre, Me.col_DateTitre, Me.colDerniereDatePaiement, Me.LibStatutCourt, Me.NumTiers, Me.LibTypePrestation, Me.NomDataGridViewTextBoxColumn, Me.Commune, Me.TotalTTC, Me.Paiement_MontantPaye, Me.ResteAPayer})
    Me.dGrid_Factures.DataSource = Me.dBind_Paiements
    Me.dGrid_Factures.DisableContextMenu = False
    Me.dGrid_Factures.DisableTopLeftMenu = False
    Me.dGrid_Factures.Location = New System.Drawing.Point(6, 75)
    Me.dGrid_Factures.MultiSelect = False
    Me.dGrid_Factures.Name = "dGrid_Factures"
    Me.dGrid_Factures.ReadOnly = True
    Me.dGrid_Factures.RowHeadersWidth = 20
    Me.dGrid_Factures.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
    Me.dGrid_Factures.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    Me.dGrid_Factures.Size = New System.Drawing.Size(804, 247)
    Me.dGrid_Factures.TabIndex = 0
    '
    'LibNumTitre
    '
    Me.LibNumTitre.DataPropertyName = "LibelleNumeroTitre"
    DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    Me.LibNumTitre.DefaultCellStyle = DataGridViewCellStyle40
    Me.LibNumTitre.FillWeight = 70.0!
    Me.LibNumTitre.Frozen = True
    Me.LibNumTitre.HeaderText = "N° titre"
    Me.LibNumTitre.Name = "LibNumTitre"
    Me.LibNumTitre.ReadOnly = True
    Me.LibNumTitre.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
    Me.LibNumTitre.ToolTipText = "N° du titre rattaché à la facture"
    Me.LibNumTitre.Width = 70
    '
    'col_DateTitre
    '
    Me.col_DateTitre.DataPropertyName = "DateTitre"
    DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    DataGridViewCellStyle41.Format = "d"
    DataGridViewCellStyle41.NullValue = Nothing
    Me.col_DateTitre.DefaultCellStyle = DataGridViewCellStyle41
    Me.col_DateTitre.FillWeight = 90.0!
    Me.col_DateTitre.Frozen = True
    Me.col_DateTitre.HeaderText = "Dt. Titre"
    Me.col_DateTitre.Name = "col_DateTitre"
    Me.col_DateTitre.ReadOnly = True
    Me.col_DateTitre.ToolTipText = "Date d'émission du titre"
    Me.col_DateTitre.Width = 90
    '
    'colDerniereDatePaiement
    '
    Me.colDerniereDatePaiement.DataPropertyName = "DerniereDatePaiement"
    DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    Me.colDerniereDatePaiement.DefaultCellStyle = DataGridViewCellStyle42
    Me.colDerniereDatePaiement.FillWeight = 90.0!
    Me.colDerniereDatePaiement.Frozen = True
    Me.colDerniereDatePaiement.HeaderText = "Dt. paiement"
    Me.colDerniereDatePaiement.Name = "colDerniereDatePaiement"
    Me.colDerniereDatePaiement.ReadOnly = True
    Me.colDerniereDatePaiement.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
    Me.colDerniereDatePaiement.ToolTipText = "Date de paiement"
    Me.colDerniereDatePaiement.Width = 90
    '
    'LibStatutCourt
    '
    Me.LibStatutCourt.DataPropertyName = "LibelleStatutCourt"
    DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    Me.LibStatutCourt.DefaultCellStyle = DataGridViewCellStyle43
    Me.LibStatutCourt.FillWeight = 80.0!
    Me.LibStatutCourt.Frozen = True
    Me.LibStatutCourt.HeaderText = "Statut"
    Me.LibStatutCourt.Name = "LibStatutCourt"
    Me.LibStatutCourt.ReadOnly = True
    Me.LibStatutCourt.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
    Me.LibStatutCourt.Width = 80
    '
    'NumTiers
    '
    Me.NumTiers.DataPropertyName = "IdentifiantTiers"
    DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    Me.NumTiers.DefaultCellStyle = DataGridViewCellStyle44
    Me.NumTiers.FillWeight = 80.0!
    Me.NumTiers.Frozen = True
    Me.NumTiers.HeaderText = "N° Tiers"
    Me.NumTiers.Name = "NumTiers"
    Me.NumTiers.ReadOnly = True
    Me.NumTiers.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
    Me.NumTiers.Width = 80
    '
    'LibTypePrestation
    '
    Me.LibTypePrestation.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
    Me.LibTypePrestation.DataPropertyName = "LibelleTypePrestation"
    DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    Me.LibTypePrestation.DefaultCellStyle = DataGridViewCellStyle45
    Me.LibTypePrestation.Frozen = True
    Me.LibTypePrestation.HeaderText = "Type facture"
    Me.LibTypePrestation.Name = "LibTypePrestation"
    Me.LibTypePrestation.ReadOnly = True
    Me.LibTypePrestation.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
    Me.LibTypePrestation.Width = 97
    '
    'NomDataGridViewTextBoxColumn
    '
    Me.NomDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
    Me.NomDataGridViewTextBoxColumn.DataPropertyName = "DenominationTiers"
    Me.NomDataGridViewTextBoxColumn.FillWeight = 200.0!
    Me.NomDataGridViewTextBoxColumn.HeaderText = "Nom"
    Me.NomDataGridViewTextBoxColumn.Name = "NomDataGridViewTextBoxColumn"
    Me.NomDataGridViewTextBoxColumn.ReadOnly = True
    Me.NomDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
    Me.NomDataGridViewTextBoxColumn.Width = 57
    '
    'Commune
    '
    Me.Commune.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
    Me.Commune.DataPropertyName = "CommuneTiers"
    Me.Commune.FillWeight = 150.0!
    Me.Commune.HeaderText = "Commune"
    Me.Commune.Name = "Commune"
    Me.Commune.ReadOnly = True
    Me.Commune.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
    Me.Commune.Width = 83
    '
    'TotalTTC
    '
    Me.TotalTTC.DataPropertyName = "LibelleTotalTtc"
    DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    Me.TotalTTC.DefaultCellStyle = DataGridViewCellStyle46
    Me.TotalTTC.FillWeight = 80.0!
    Me.TotalTTC.HeaderText = "Total TTC"
    Me.TotalTTC.Name = "TotalTTC"
    Me.TotalTTC.ReadOnly = True
    Me.TotalTTC.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
    Me.TotalTTC.Width = 80
    '
    'Paiement_MontantPaye
    '
    Me.Paiement_MontantPaye.DataPropertyName = "TotalPaye"
    DataGridViewCellStyle47.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    DataGridViewCellStyle47.Format = "C2"
    Me.Paiement_MontantPaye.DefaultCellStyle = DataGridViewCellStyle47
    Me.Paiement_MontantPaye.FillWeight = 80.0!
    Me.Paiement_MontantPaye.HeaderText = "Paye"
    Me.Paiement_MontantPaye.Name = "Paiement_MontantPaye"
    Me.Paiement_MontantPaye.ReadOnly = True
    Me.Paiement_MontantPaye.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
    Me.Paiement_MontantPaye.ToolTipText = "Somme payée"
    Me.Paiement_MontantPaye.Width = 80
    '
    'ResteAPayer
    '
    Me.ResteAPayer.DataPropertyName = "RestePayer"
    DataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    DataGridViewCellStyle48.Format = "C2"
    Me.ResteAPayer.DefaultCellStyle = DataGridViewCellStyle48
    Me.ResteAPayer.FillWeight = 80.0!
    Me.ResteAPayer.HeaderText = "Reste"
    Me.ResteAPayer.Name = "ResteAPayer"
    Me.ResteAPayer.ReadOnly = True
    Me.ResteAPayer.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
    Me.ResteAPayer.ToolTipText = "Reste à payer"
    Me.ResteAPayer.Width = 80
    '
    'dBind_Paiements
    '
    Me.dBind_Paiements.AllowNew = False
    Me.dBind_Paiements.DataSource = GetType(Lordaren.Facturation.Objets.FacturePaiementMuse)
    '
    'KryptonGroup1
    '
    Me.KryptonGroup1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.KryptonGroup1.Location = New System.Drawing.Point(2, 6)
    Me.KryptonGroup1.Name = "KryptonGroup1"
    '
    'KryptonGroup1.Panel
    '
    Me.KryptonGroup1.Panel.Controls.Add(Me.ctlAnnee)
    Me.KryptonGroup1.Panel.Controls.Add(Me.ctlOrganisme)
    Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel1)
    Me.KryptonGroup1.Panel.Controls.Add(Me.Btn_ChangerMode)
    Me.KryptonGroup1.Panel.Controls.Add(Me.Btn_Fermer)
    Me.KryptonGroup1.Panel.Controls.Add(Me.Btn_ValiderMode)
    Me.KryptonGroup1.Panel.Controls.Add(Me.cmbModeVisualisation)
    Me.KryptonGroup1.Size = New System.Drawing.Size(825, 102)
    Me.KryptonGroup1.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
    Me.KryptonGroup1.StateCommon.Border.Rounding = 7.0!
    Me.KryptonGroup1.TabIndex = 3
    '
    'ctlAnnee
    '
    Me.ctlAnnee.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.ControlGridBrush
    Me.ctlAnnee.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ctlAnnee.Location = New System.Drawing.Point(157, 34)
    Me.ctlAnnee.Name = "ctlAnnee"
    Me.ctlAnnee.Size = New System.Drawing.Size(225, 22)
    Me.ctlAnnee.TabIndex = 11
    Me.ctlAnnee.Titre = "Titres de l'exercice comptable"
    '
    'ctlOrganisme
    '
    Me.ctlOrganisme.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.ControlGridBrush
    Me.ctlOrganisme.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ctlOrganisme.LoadMode = Lordaren.Winforms.KryptonToolkit.Controls.CtlOrganismeLoadMode.Small
    Me.ctlOrganisme.Location = New System.Drawing.Point(4, 34)
    Me.ctlOrganisme.Name = "ctlOrganisme"
    Me.ctlOrganisme.Size = New System.Drawing.Size(147, 22)
    Me.ctlOrganisme.TabIndex = 10
    '
    'KryptonLabel1
    '
    Me.KryptonLabel1.LabelStyle = CType(4, Krypton.Toolkit.LabelStyle)
    Me.KryptonLabel1.Location = New System.Drawing.Point(3, 3)
    Me.KryptonLabel1.Name = "KryptonLabel1"
    Me.KryptonLabel1.Size = New System.Drawing.Size(230, 29)
    Me.KryptonLabel1.TabIndex = 9
    Me.KryptonLabel1.Values.Text = "Paramètres de validation"
    '
    'KryptonGroup2
    '
    Me.KryptonGroup2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.KryptonGroup2.Location = New System.Drawing.Point(3, 114)
    Me.KryptonGroup2.Name = "KryptonGroup2"
    '
    'KryptonGroup2.Panel
    '
    Me.KryptonGroup2.Panel.Controls.Add(Me.grpMajEtatRestes)
    Me.KryptonGroup2.Panel.Controls.Add(Me.grpInfoUtilisation)
    Me.KryptonGroup2.Panel.Controls.Add(Me.lblGridFactures)
    Me.KryptonGroup2.Panel.Controls.Add(Me.Btn_PrintListe)
    Me.KryptonGroup2.Panel.Controls.Add(Me.dGrid_Factures)
    Me.KryptonGroup2.Size = New System.Drawing.Size(824, 396)
    Me.KryptonGroup2.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
    Me.KryptonGroup2.StateCommon.Border.Rounding = 7.0!
    Me.KryptonGroup2.TabIndex = 4
    '
    'grpMajEtatRestes
    '
    Me.grpMajEtatRestes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.grpMajEtatRestes.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.ControlGridBrush
    Me.grpMajEtatRestes.Location = New System.Drawing.Point(6, 328)
    Me.grpMajEtatRestes.Name = "grpMajEtatRestes"
    '
    'grpMajEtatRestes.Panel
    '
    Me.grpMajEtatRestes.Panel.Controls.Add(Me.txtDtDernMajRestes)
    Me.grpMajEtatRestes.Panel.Controls.Add(Me.txtUserMajRestes)
    Me.grpMajEtatRestes.Size = New System.Drawing.Size(496, 59)
    Me.grpMajEtatRestes.TabIndex = 26
    Me.grpMajEtatRestes.Values.Heading = "Dernière intégration d'un état des restes MUSE fournit par le service comptable"
    '
    'txtDtDernMajRestes
    '
    Me.txtDtDernMajRestes.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.ControlGridBrush
    Me.txtDtDernMajRestes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtDtDernMajRestes.LabelText = "Date"
    Me.txtDtDernMajRestes.Location = New System.Drawing.Point(3, 3)
    Me.txtDtDernMajRestes.MaxLength = 32767
    Me.txtDtDernMajRestes.Name = "txtDtDernMajRestes"
    Me.txtDtDernMajRestes.ReadOnly = True
    Me.txtDtDernMajRestes.Size = New System.Drawing.Size(151, 22)
    Me.txtDtDernMajRestes.TabIndex = 12
    Me.txtDtDernMajRestes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.txtDtDernMajRestes.TextBackColor = System.Drawing.Color.Empty
    '
    'txtUserMajRestes
    '
    Me.txtUserMajRestes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtUserMajRestes.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.ControlGridBrush
    Me.txtUserMajRestes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtUserMajRestes.LabelText = "par"
    Me.txtUserMajRestes.Location = New System.Drawing.Point(160, 3)
    Me.txtUserMajRestes.MaxLength = 32767
    Me.txtUserMajRestes.Name = "txtUserMajRestes"
    Me.txtUserMajRestes.ReadOnly = True
    Me.txtUserMajRestes.Size = New System.Drawing.Size(329, 22)
    Me.txtUserMajRestes.TabIndex = 25
    Me.txtUserMajRestes.TextBackColor = System.Drawing.Color.Empty
    '
    'grpInfoUtilisation
    '
    Me.grpInfoUtilisation.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.grpInfoUtilisation.GroupBackStyle = CType(22, Krypton.Toolkit.PaletteBackStyle)
    Me.grpInfoUtilisation.GroupBorderStyle = CType(22, Krypton.Toolkit.PaletteBorderStyle)
    Me.grpInfoUtilisation.Location = New System.Drawing.Point(199, 3)
    Me.grpInfoUtilisation.Name = "grpInfoUtilisation"
    '
    'grpInfoUtilisation.Panel
    '
    Me.grpInfoUtilisation.Panel.Controls.Add(Me.Label1)
    Me.grpInfoUtilisation.Panel.Controls.Add(Me.PictureBox1)
    Me.grpInfoUtilisation.Size = New System.Drawing.Size(569, 66)
    Me.grpInfoUtilisation.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
    Me.grpInfoUtilisation.StateCommon.Border.Rounding = 7.0!
    Me.grpInfoUtilisation.TabIndex = 24
    '
    'lblGridFactures
    '
    Me.lblGridFactures.LabelStyle = CType(4, Krypton.Toolkit.LabelStyle)
    Me.lblGridFactures.Location = New System.Drawing.Point(3, 3)
    Me.lblGridFactures.Name = "lblGridFactures"
    Me.lblGridFactures.Size = New System.Drawing.Size(163, 29)
    Me.lblGridFactures.TabIndex = 22
    Me.lblGridFactures.Values.Text = "Liste des factures"
    '
    'ValidePaiementMuse
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(828, 535)
    Me.Controls.Add(Me.KryptonGroup2)
    Me.Controls.Add(Me.KryptonGroup1)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MinimumSize = New System.Drawing.Size(766, 569)
    Me.Name = "ValidePaiementMuse"
    Me.ShowStatusStrip = True
    Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Facturation - Validation des paiments sur titre MUSE"
    Me.Controls.SetChildIndex(Me.KryptonGroup1, 0)
    Me.Controls.SetChildIndex(Me.KryptonGroup2, 0)
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.cmbModeVisualisation, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dGrid_Factures, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dBind_Paiements, System.ComponentModel.ISupportInitialize).EndInit()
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
    CType(Me.grpMajEtatRestes.Panel, System.ComponentModel.ISupportInitialize).EndInit()
    Me.grpMajEtatRestes.Panel.ResumeLayout(False)
    CType(Me.grpMajEtatRestes, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtDtDernMajRestes, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtUserMajRestes, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.grpInfoUtilisation.Panel, System.ComponentModel.ISupportInitialize).EndInit()
    Me.grpInfoUtilisation.Panel.ResumeLayout(False)
    Me.grpInfoUtilisation.Panel.PerformLayout()
    CType(Me.grpInfoUtilisation, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

  Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
  Private WithEvents dBind_Paiements As System.Windows.Forms.BindingSource
  Private WithEvents dGrid_Factures As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
  Private WithEvents Btn_ValiderMode As Krypton.Toolkit.KryptonButton
  Private WithEvents cmbModeVisualisation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
  Private WithEvents Btn_ChangerMode As Krypton.Toolkit.KryptonButton
  Private WithEvents Btn_PrintListe As Krypton.Toolkit.KryptonButton
  Private WithEvents KryptonGroup1 As Krypton.Toolkit.KryptonGroup
  Private WithEvents KryptonGroup2 As Krypton.Toolkit.KryptonGroup
  Private WithEvents KryptonLabel1 As Krypton.Toolkit.KryptonLabel
  Private WithEvents lblGridFactures As Krypton.Toolkit.KryptonLabel
  Private WithEvents grpInfoUtilisation As Krypton.Toolkit.KryptonGroup
  Private WithEvents ctlOrganisme As Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector
  Private WithEvents ctlAnnee As GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector
  Private WithEvents grpMajEtatRestes As GallaTor.Winforms.KryptonToolkit.Controls.GroupBoxPanel
  Private WithEvents txtUserMajRestes As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
  Private WithEvents txtDtDernMajRestes As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
  Private WithEvents Label1 As Krypton.Toolkit.KryptonLabel
  Private WithEvents PictureBox1 As System.Windows.Forms.PictureBox
  Friend WithEvents LibNumTitre As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents col_DateTitre As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents colDerniereDatePaiement As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents LibStatutCourt As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents NumTiers As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents LibTypePrestation As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents NomDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents Commune As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents TotalTTC As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents Paiement_MontantPaye As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents ResteAPayer As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
