Namespace Forms.CompteTiers
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TiersAdhPrelAuto
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TiersAdhPrelAuto))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Btn_Fermer = New Krypton.Toolkit.KryptonButton()
        Me.dGrid_AdhPrelAuto = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
        Me.Col_CodeOrganisme = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumeroDetenteur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_CodeCategoriePrestation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_LibelleCategoriePrestation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_DateDebutAutorisation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_DateFinAutorisation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_RibComplet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Banque = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Observations = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Iban = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Bic = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dBindListeAdhPrelAuto = New System.Windows.Forms.BindingSource(Me.components)
        Me.btnNew = New Krypton.Toolkit.KryptonButton()
        Me.btnSupprimer = New Krypton.Toolkit.KryptonButton()
        Me.btnModifier = New Krypton.Toolkit.KryptonButton()
        Me.KryptonGroup1 = New Krypton.Toolkit.KryptonGroup()
        Me.lblPrelNo = New Krypton.Toolkit.KryptonLabel()
        Me.lblPrelFull = New Krypton.Toolkit.KryptonLabel()
        Me.lblPrelPartiel = New Krypton.Toolkit.KryptonLabel()
        Me.GroupBoxPanel2 = New GallaTor.Winforms.KryptonToolkit.Controls.GroupBoxPanel()
        Me.btnPasserToutesOptions = New Krypton.Toolkit.KryptonButton()
        Me.btnPrintAvenantPrelAuto = New Krypton.Toolkit.KryptonButton()
        Me.btnClotureGroupe = New Krypton.Toolkit.KryptonButton()
        Me.btnModifGroupe = New Krypton.Toolkit.KryptonButton()
        Me.btnNewGroupeFromModele = New Krypton.Toolkit.KryptonButton()
        Me.GroupBoxPanel1 = New GallaTor.Winforms.KryptonToolkit.Controls.GroupBoxPanel()
        Me.btnPrintAdhesionPrelAuto = New Krypton.Toolkit.KryptonButton()
        Me.btnNewGroupe = New Krypton.Toolkit.KryptonButton()
        Me.ctlOrganisme = New Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector()
        Me.KryptonLabel2 = New Krypton.Toolkit.KryptonLabel()
        Me.CtlTiers_Tiers = New Lordaren.Winforms.KryptonToolkit.Controls.ExtendedTiersSelector()
        CType(Me.dGrid_AdhPrelAuto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBindListeAdhPrelAuto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        CType(Me.GroupBoxPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupBoxPanel2.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxPanel2.Panel.SuspendLayout()
        CType(Me.GroupBoxPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupBoxPanel1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxPanel1.Panel.SuspendLayout()
        CType(Me.ctlOrganisme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CtlTiers_Tiers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Btn_Fermer
        '
        Me.Btn_Fermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Fermer.Location = New System.Drawing.Point(428, 97)
        Me.Btn_Fermer.Name = "Btn_Fermer"
        Me.Btn_Fermer.Size = New System.Drawing.Size(83, 24)
        Me.Btn_Fermer.TabIndex = 3
        Me.Btn_Fermer.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), System.Drawing.Image)
        Me.Btn_Fermer.Values.Text = "Fermer"
        '
        'dGrid_AdhPrelAuto
        '
        Me.dGrid_AdhPrelAuto.AllowUserToAddRows = False
        Me.dGrid_AdhPrelAuto.AllowUserToDeleteRows = False
        Me.dGrid_AdhPrelAuto.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(49, 105, 198)
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        Me.dGrid_AdhPrelAuto.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dGrid_AdhPrelAuto.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dGrid_AdhPrelAuto.AutoGenerateColumns = False
        Me.dGrid_AdhPrelAuto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dGrid_AdhPrelAuto.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_CodeOrganisme, Me.NumeroDetenteur, Me.Col_CodeCategoriePrestation, Me.Col_LibelleCategoriePrestation, Me.Col_DateDebutAutorisation, Me.Col_DateFinAutorisation, Me.Col_RibComplet, Me.Banque, Me.Col_Observations, Me.Iban, Me.Bic})
        Me.dGrid_AdhPrelAuto.DataSource = Me.dBindListeAdhPrelAuto
        Me.dGrid_AdhPrelAuto.DisableContextMenu = False
        Me.dGrid_AdhPrelAuto.DisableTopLeftMenu = False
        Me.dGrid_AdhPrelAuto.Location = New System.Drawing.Point(4, 33)
        Me.dGrid_AdhPrelAuto.Name = "dGrid_AdhPrelAuto"
        Me.dGrid_AdhPrelAuto.ReadOnly = True
        Me.dGrid_AdhPrelAuto.RowHeadersWidth = 20
        Me.dGrid_AdhPrelAuto.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGrid_AdhPrelAuto.Size = New System.Drawing.Size(718, 143)
        Me.dGrid_AdhPrelAuto.TabIndex = 1
        '
        'Col_CodeOrganisme
        '
        Me.Col_CodeOrganisme.DataPropertyName = "CodeOrganisme"
        Me.Col_CodeOrganisme.FillWeight = 50.0!
        Me.Col_CodeOrganisme.HeaderText = "Orga."
        Me.Col_CodeOrganisme.Name = "Col_CodeOrganisme"
        Me.Col_CodeOrganisme.ReadOnly = True
        Me.Col_CodeOrganisme.Width = 50
        '
        'NumeroDetenteur
        '
        Me.NumeroDetenteur.DataPropertyName = "NumeroDetenteur"
        Me.NumeroDetenteur.FillWeight = 80.0!
        Me.NumeroDetenteur.HeaderText = "N° détenteur"
        Me.NumeroDetenteur.Name = "NumeroDetenteur"
        Me.NumeroDetenteur.ReadOnly = True
        Me.NumeroDetenteur.Width = 80
        '
        'Col_CodeCategoriePrestation
        '
        Me.Col_CodeCategoriePrestation.DataPropertyName = "CodeCategoriePrestation"
        Me.Col_CodeCategoriePrestation.FillWeight = 90.0!
        Me.Col_CodeCategoriePrestation.HeaderText = "Code Prest."
        Me.Col_CodeCategoriePrestation.Name = "Col_CodeCategoriePrestation"
        Me.Col_CodeCategoriePrestation.ReadOnly = True
        Me.Col_CodeCategoriePrestation.Width = 90
        '
        'Col_LibelleCategoriePrestation
        '
        Me.Col_LibelleCategoriePrestation.DataPropertyName = "LibelleCategoriePrestation"
        Me.Col_LibelleCategoriePrestation.FillWeight = 150.0!
        Me.Col_LibelleCategoriePrestation.HeaderText = "Libellé prestation"
        Me.Col_LibelleCategoriePrestation.Name = "Col_LibelleCategoriePrestation"
        Me.Col_LibelleCategoriePrestation.ReadOnly = True
        Me.Col_LibelleCategoriePrestation.Width = 150
        '
        'Col_DateDebutAutorisation
        '
        Me.Col_DateDebutAutorisation.DataPropertyName = "DateDebutAutorisation"
        Me.Col_DateDebutAutorisation.FillWeight = 90.0!
        Me.Col_DateDebutAutorisation.HeaderText = "Dt. Deb."
        Me.Col_DateDebutAutorisation.Name = "Col_DateDebutAutorisation"
        Me.Col_DateDebutAutorisation.ReadOnly = True
        Me.Col_DateDebutAutorisation.Width = 90
        '
        'Col_DateFinAutorisation
        '
        Me.Col_DateFinAutorisation.DataPropertyName = "DateFinAutorisation"
        Me.Col_DateFinAutorisation.FillWeight = 90.0!
        Me.Col_DateFinAutorisation.HeaderText = "Dt. Fin"
        Me.Col_DateFinAutorisation.Name = "Col_DateFinAutorisation"
        Me.Col_DateFinAutorisation.ReadOnly = True
        Me.Col_DateFinAutorisation.Width = 90
        '
        'Col_RibComplet
        '
        Me.Col_RibComplet.DataPropertyName = "RibComplet"
        Me.Col_RibComplet.FillWeight = 160.0!
        Me.Col_RibComplet.HeaderText = "R.I.B"
        Me.Col_RibComplet.Name = "Col_RibComplet"
        Me.Col_RibComplet.ReadOnly = True
        Me.Col_RibComplet.Width = 160
        '
        'Banque
        '
        Me.Banque.DataPropertyName = "NomBanque"
        Me.Banque.HeaderText = "Banque"
        Me.Banque.Name = "Banque"
        Me.Banque.ReadOnly = True
        '
        'Col_Observations
        '
        Me.Col_Observations.DataPropertyName = "Observations"
        Me.Col_Observations.FillWeight = 150.0!
        Me.Col_Observations.HeaderText = "Observations"
        Me.Col_Observations.Name = "Col_Observations"
        Me.Col_Observations.ReadOnly = True
        Me.Col_Observations.Width = 150
        '
        'Iban
        '
        Me.Iban.DataPropertyName = "IbanFormatted"
        Me.Iban.HeaderText = "I.B.A.N"
        Me.Iban.Name = "Iban"
        Me.Iban.ReadOnly = True
        Me.Iban.Width = 200
        '
        'Bic
        '
        Me.Bic.DataPropertyName = "Bic"
        Me.Bic.HeaderText = "B.I.C"
        Me.Bic.Name = "Bic"
        Me.Bic.ReadOnly = True
        '
        'dBindListeAdhPrelAuto
        '
        Me.dBindListeAdhPrelAuto.DataSource = GetType(Lordaren.Facturation.Objets.AdhesionPrelAuto)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(3, 34)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(137, 25)
        Me.btnNew.TabIndex = 12
        Me.btnNew.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnNew.Values.Image = CType(resources.GetObject("btnNew.Values.Image"), System.Drawing.Image)
        Me.btnNew.Values.Text = "Nouvelle autorisation"
        '
        'btnSupprimer
        '
        Me.btnSupprimer.Enabled = False
        Me.btnSupprimer.Location = New System.Drawing.Point(176, 3)
        Me.btnSupprimer.Name = "btnSupprimer"
        Me.btnSupprimer.Size = New System.Drawing.Size(171, 24)
        Me.btnSupprimer.TabIndex = 15
        Me.btnSupprimer.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnSupprimer.Values.Image = CType(resources.GetObject("btnSupprimer.Values.Image"), System.Drawing.Image)
        Me.btnSupprimer.Values.Text = "Supprimer cette autorisation"
        '
        'btnModifier
        '
        Me.btnModifier.Enabled = False
        Me.btnModifier.Location = New System.Drawing.Point(3, 3)
        Me.btnModifier.Name = "btnModifier"
        Me.btnModifier.Size = New System.Drawing.Size(167, 24)
        Me.btnModifier.TabIndex = 14
        Me.btnModifier.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnModifier.Values.Image = CType(resources.GetObject("btnModifier.Values.Image"), System.Drawing.Image)
        Me.btnModifier.Values.Text = "Modifier cette autorisation"
        '
        'KryptonGroup1
        '
        Me.KryptonGroup1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonGroup1.Location = New System.Drawing.Point(5, 164)
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.lblPrelNo)
        Me.KryptonGroup1.Panel.Controls.Add(Me.lblPrelFull)
        Me.KryptonGroup1.Panel.Controls.Add(Me.lblPrelPartiel)
        Me.KryptonGroup1.Panel.Controls.Add(Me.GroupBoxPanel2)
        Me.KryptonGroup1.Panel.Controls.Add(Me.GroupBoxPanel1)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel2)
        Me.KryptonGroup1.Panel.Controls.Add(Me.dGrid_AdhPrelAuto)
        Me.KryptonGroup1.Size = New System.Drawing.Size(737, 342)
        Me.KryptonGroup1.StateCommon.Border.DrawBorders = Krypton.Toolkit.PaletteDrawBorders.All
        Me.KryptonGroup1.StateCommon.Border.Rounding = 7.0!
        Me.KryptonGroup1.TabIndex = 1
        '
        'lblPrelNo
        '
        Me.lblPrelNo.LabelStyle = CType(4, Krypton.Toolkit.LabelStyle)
        Me.lblPrelNo.Location = New System.Drawing.Point(437, 3)
        Me.lblPrelNo.Name = "lblPrelNo"
        Me.lblPrelNo.Size = New System.Drawing.Size(282, 24)
        Me.lblPrelNo.StateCommon.ShortText.Color1 = System.Drawing.Color.Red
        Me.lblPrelNo.StateCommon.ShortText.Color2 = System.Drawing.Color.FromArgb(255, 192, 192)
        Me.lblPrelNo.StateCommon.ShortText.ColorStyle = CType(18, Krypton.Toolkit.PaletteColorStyle)
        Me.lblPrelNo.TabIndex = 40
        Me.lblPrelNo.Values.Image = CType(resources.GetObject("lblPrelNo.Values.Image"), System.Drawing.Image)
        Me.lblPrelNo.Values.Text = "Elevage sans prélèvement actif"
        '
        'lblPrelFull
        '
        Me.lblPrelFull.LabelStyle = CType(4, Krypton.Toolkit.LabelStyle)
        Me.lblPrelFull.Location = New System.Drawing.Point(437, 3)
        Me.lblPrelFull.Name = "lblPrelFull"
        Me.lblPrelFull.Size = New System.Drawing.Size(264, 24)
        Me.lblPrelFull.StateCommon.ShortText.Color1 = System.Drawing.Color.Green
        Me.lblPrelFull.StateCommon.ShortText.Color2 = System.Drawing.Color.FromArgb(192, 255, 192)
        Me.lblPrelFull.StateCommon.ShortText.ColorStyle = CType(18, Krypton.Toolkit.PaletteColorStyle)
        Me.lblPrelFull.TabIndex = 38
        Me.lblPrelFull.Values.Image = CType(resources.GetObject("lblPrelFull.Values.Image"), System.Drawing.Image)
        Me.lblPrelFull.Values.Text = "Elevage en prélèvement total"
        '
        'lblPrelPartiel
        '
        Me.lblPrelPartiel.LabelStyle = CType(4, Krypton.Toolkit.LabelStyle)
        Me.lblPrelPartiel.Location = New System.Drawing.Point(437, 3)
        Me.lblPrelPartiel.Name = "lblPrelPartiel"
        Me.lblPrelPartiel.Size = New System.Drawing.Size(280, 24)
        Me.lblPrelPartiel.StateCommon.ShortText.Color1 = System.Drawing.Color.OrangeRed
        Me.lblPrelPartiel.StateCommon.ShortText.Color2 = System.Drawing.Color.FromArgb(255, 224, 192)
        Me.lblPrelPartiel.StateCommon.ShortText.ColorStyle = CType(18, Krypton.Toolkit.PaletteColorStyle)
        Me.lblPrelPartiel.TabIndex = 39
        Me.lblPrelPartiel.Values.Image = CType(resources.GetObject("lblPrelPartiel.Values.Image"), System.Drawing.Image)
        Me.lblPrelPartiel.Values.Text = "Elevage en prélèvement partiel"
        '
        'GroupBoxPanel2
        '
        Me.GroupBoxPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxPanel2.BackStyleType = CType(1, GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType)
        Me.GroupBoxPanel2.Location = New System.Drawing.Point(209, 182)
        Me.GroupBoxPanel2.Name = "GroupBoxPanel2"
        '
        'GroupBoxPanel2.Panel
        '
        Me.GroupBoxPanel2.Panel.Controls.Add(Me.btnPasserToutesOptions)
        Me.GroupBoxPanel2.Panel.Controls.Add(Me.Btn_Fermer)
        Me.GroupBoxPanel2.Panel.Controls.Add(Me.btnPrintAvenantPrelAuto)
        Me.GroupBoxPanel2.Panel.Controls.Add(Me.btnClotureGroupe)
        Me.GroupBoxPanel2.Panel.Controls.Add(Me.btnModifGroupe)
        Me.GroupBoxPanel2.Panel.Controls.Add(Me.btnNewGroupeFromModele)
        Me.GroupBoxPanel2.Panel.Controls.Add(Me.btnSupprimer)
        Me.GroupBoxPanel2.Panel.Controls.Add(Me.btnModifier)
        Me.GroupBoxPanel2.Size = New System.Drawing.Size(518, 151)
        Me.GroupBoxPanel2.TabIndex = 14
        Me.GroupBoxPanel2.Values.Heading = "A partir de l'autorisation sélectionnée"
        '
        'btnPasserToutesOptions
        '
        Me.btnPasserToutesOptions.Location = New System.Drawing.Point(3, 96)
        Me.btnPasserToutesOptions.Name = "btnPasserToutesOptions"
        Me.btnPasserToutesOptions.Size = New System.Drawing.Size(232, 25)
        Me.btnPasserToutesOptions.TabIndex = 19
        Me.btnPasserToutesOptions.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnPasserToutesOptions.Values.Image = CType(resources.GetObject("btnPasserToutesOptions.Values.Image"), System.Drawing.Image)
        Me.btnPasserToutesOptions.Values.Text = "Basculer en mode ""Toutes prestations"""
        '
        'btnPrintAvenantPrelAuto
        '
        Me.btnPrintAvenantPrelAuto.Location = New System.Drawing.Point(205, 65)
        Me.btnPrintAvenantPrelAuto.Name = "btnPrintAvenantPrelAuto"
        Me.btnPrintAvenantPrelAuto.Size = New System.Drawing.Size(265, 26)
        Me.btnPrintAvenantPrelAuto.TabIndex = 18
        Me.btnPrintAvenantPrelAuto.TabStop = False
        Me.btnPrintAvenantPrelAuto.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnPrintAvenantPrelAuto.Values.Image = CType(resources.GetObject("btnPrintAvenantPrelAuto.Values.Image"), System.Drawing.Image)
        Me.btnPrintAvenantPrelAuto.Values.Text = "Imprimer -> Avenant Prélèvement Automatique"
        '
        'btnClotureGroupe
        '
        Me.btnClotureGroupe.Location = New System.Drawing.Point(3, 65)
        Me.btnClotureGroupe.Name = "btnClotureGroupe"
        Me.btnClotureGroupe.Size = New System.Drawing.Size(196, 25)
        Me.btnClotureGroupe.TabIndex = 17
        Me.btnClotureGroupe.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnClotureGroupe.Values.Image = CType(resources.GetObject("btnClotureGroupe.Values.Image"), System.Drawing.Image)
        Me.btnClotureGroupe.Values.Text = "Clôture groupée d'autorisations"
        '
        'btnModifGroupe
        '
        Me.btnModifGroupe.Location = New System.Drawing.Point(205, 34)
        Me.btnModifGroupe.Name = "btnModifGroupe"
        Me.btnModifGroupe.Size = New System.Drawing.Size(265, 25)
        Me.btnModifGroupe.TabIndex = 16
        Me.btnModifGroupe.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnModifGroupe.Values.Image = CType(resources.GetObject("btnModifGroupe.Values.Image"), System.Drawing.Image)
        Me.btnModifGroupe.Values.Text = "Modification groupée d'autorisations similaires"
        '
        'btnNewGroupeFromModele
        '
        Me.btnNewGroupeFromModele.Location = New System.Drawing.Point(3, 34)
        Me.btnNewGroupeFromModele.Name = "btnNewGroupeFromModele"
        Me.btnNewGroupeFromModele.Size = New System.Drawing.Size(196, 25)
        Me.btnNewGroupeFromModele.TabIndex = 13
        Me.btnNewGroupeFromModele.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnNewGroupeFromModele.Values.Image = CType(resources.GetObject("btnNewGroupeFromModele.Values.Image"), System.Drawing.Image)
        Me.btnNewGroupeFromModele.Values.Text = "Créer de nouvelles autorisations"
        '
        'GroupBoxPanel1
        '
        Me.GroupBoxPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxPanel1.BackStyleType = CType(1, GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType)
        Me.GroupBoxPanel1.Location = New System.Drawing.Point(4, 182)
        Me.GroupBoxPanel1.Name = "GroupBoxPanel1"
        '
        'GroupBoxPanel1.Panel
        '
        Me.GroupBoxPanel1.Panel.Controls.Add(Me.btnPrintAdhesionPrelAuto)
        Me.GroupBoxPanel1.Panel.Controls.Add(Me.btnNewGroupe)
        Me.GroupBoxPanel1.Panel.Controls.Add(Me.ctlOrganisme)
        Me.GroupBoxPanel1.Panel.Controls.Add(Me.btnNew)
        Me.GroupBoxPanel1.Size = New System.Drawing.Size(199, 151)
        Me.GroupBoxPanel1.TabIndex = 13
        Me.GroupBoxPanel1.Values.Heading = "Création d'autorisations"
        '
        'btnPrintAdhesionPrelAuto
        '
        Me.btnPrintAdhesionPrelAuto.Location = New System.Drawing.Point(3, 96)
        Me.btnPrintAdhesionPrelAuto.Name = "btnPrintAdhesionPrelAuto"
        Me.btnPrintAdhesionPrelAuto.Size = New System.Drawing.Size(187, 26)
        Me.btnPrintAdhesionPrelAuto.TabIndex = 19
        Me.btnPrintAdhesionPrelAuto.TabStop = False
        Me.btnPrintAdhesionPrelAuto.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnPrintAdhesionPrelAuto.Values.Image = CType(resources.GetObject("btnPrintAdhesionPrelAuto.Values.Image"), System.Drawing.Image)
        Me.btnPrintAdhesionPrelAuto.Values.Text = "Imprimer Adhésion Prél. Auto."
        '
        'btnNewGroupe
        '
        Me.btnNewGroupe.Location = New System.Drawing.Point(3, 65)
        Me.btnNewGroupe.Name = "btnNewGroupe"
        Me.btnNewGroupe.Size = New System.Drawing.Size(187, 25)
        Me.btnNewGroupe.TabIndex = 13
        Me.btnNewGroupe.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnNewGroupe.Values.Image = CType(resources.GetObject("btnNewGroupe.Values.Image"), System.Drawing.Image)
        Me.btnNewGroupe.Values.Text = "Nouveau groupe d'autorisation"
        '
        'ctlOrganisme
        '
        Me.ctlOrganisme.BackStyleType = CType(1, GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType)
        Me.ctlOrganisme.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlOrganisme.LoadMode = CType(3, Lordaren.Winforms.KryptonToolkit.Controls.CtlOrganismeLoadMode)
        Me.ctlOrganisme.Location = New System.Drawing.Point(3, 6)
        Me.ctlOrganisme.Name = "ctlOrganisme"
        Me.ctlOrganisme.Size = New System.Drawing.Size(147, 19)
        Me.ctlOrganisme.TabIndex = 10
        '
        'KryptonLabel2
        '
        Me.KryptonLabel2.LabelStyle = CType(4, Krypton.Toolkit.LabelStyle)
        Me.KryptonLabel2.Location = New System.Drawing.Point(3, 3)
        Me.KryptonLabel2.Name = "KryptonLabel2"
        Me.KryptonLabel2.Size = New System.Drawing.Size(428, 24)
        Me.KryptonLabel2.TabIndex = 0
        Me.KryptonLabel2.Values.Text = "Liste des autorisations de prélèvement automatique"
        '
        'CtlTiers_Tiers
        '
        Me.CtlTiers_Tiers.AllowedTiers = CType(10, Lordaren.InterServices.Objets.TiersFilterMode)
        Me.CtlTiers_Tiers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtlTiers_Tiers.AutoLoadTiers = False
        Me.CtlTiers_Tiers.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtlTiers_Tiers.Location = New System.Drawing.Point(5, 3)
        Me.CtlTiers_Tiers.MaximumSize = New System.Drawing.Size(10000, 155)
        Me.CtlTiers_Tiers.MinimumSize = New System.Drawing.Size(741, 155)
        Me.CtlTiers_Tiers.Name = "CtlTiers_Tiers"
        Me.CtlTiers_Tiers.Size = New System.Drawing.Size(741, 155)
        Me.CtlTiers_Tiers.TabIndex = 0
        '
        'TiersAdhPrelAuto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(747, 531)
        Me.Controls.Add(Me.KryptonGroup1)
        Me.Controls.Add(Me.CtlTiers_Tiers)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(763, 569)
        Me.Name = "TiersAdhPrelAuto"
        Me.ShowStatusStrip = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Facturation - Comptabilité - Autorisations de prélèvement automatique"
        Me.Controls.SetChildIndex(Me.CtlTiers_Tiers, 0)
        Me.Controls.SetChildIndex(Me.KryptonGroup1, 0)
        CType(Me.dGrid_AdhPrelAuto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBindListeAdhPrelAuto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        Me.KryptonGroup1.Panel.PerformLayout()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupBoxPanel2.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxPanel2.Panel.ResumeLayout(False)
        CType(Me.GroupBoxPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupBoxPanel1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxPanel1.Panel.ResumeLayout(False)
        CType(Me.GroupBoxPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlOrganisme, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CtlTiers_Tiers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
    Private WithEvents CtlTiers_Tiers As Lordaren.Winforms.KryptonToolkit.Controls.ExtendedTiersSelector
    Private WithEvents dGrid_AdhPrelAuto As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Private WithEvents dBindListeAdhPrelAuto As System.Windows.Forms.BindingSource
    Private WithEvents btnSupprimer As Krypton.Toolkit.KryptonButton
    Private WithEvents btnModifier As Krypton.Toolkit.KryptonButton
    Private WithEvents btnNew As Krypton.Toolkit.KryptonButton
    Private WithEvents KryptonGroup1 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel2 As Krypton.Toolkit.KryptonLabel
    Private WithEvents ctlOrganisme As Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector
    Private WithEvents GroupBoxPanel1 As GallaTor.Winforms.KryptonToolkit.Controls.GroupBoxPanel
    Private WithEvents btnNewGroupe As Krypton.Toolkit.KryptonButton
    Private WithEvents GroupBoxPanel2 As GallaTor.Winforms.KryptonToolkit.Controls.GroupBoxPanel
    Private WithEvents btnNewGroupeFromModele As Krypton.Toolkit.KryptonButton
    Private WithEvents btnModifGroupe As Krypton.Toolkit.KryptonButton
    Private WithEvents btnClotureGroupe As Krypton.Toolkit.KryptonButton
    Private WithEvents btnPrintAvenantPrelAuto As Krypton.Toolkit.KryptonButton
    Private WithEvents btnPrintAdhesionPrelAuto As Krypton.Toolkit.KryptonButton
    Private WithEvents btnPasserToutesOptions As Krypton.Toolkit.KryptonButton
    Private WithEvents Col_CodeOrganisme As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents NumeroDetenteur As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Col_CodeCategoriePrestation As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Col_LibelleCategoriePrestation As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Col_DateDebutAutorisation As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Col_DateFinAutorisation As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Col_RibComplet As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Banque As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Col_Observations As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Iban As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Bic As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents lblPrelNo As Krypton.Toolkit.KryptonLabel
    Private WithEvents lblPrelFull As Krypton.Toolkit.KryptonLabel
    Private WithEvents lblPrelPartiel As Krypton.Toolkit.KryptonLabel
End Class
End Namespace
