Namespace Forms.CompteTiers
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SaisieMasseAdhPrelAuto
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ' REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    ' Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    ' Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SaisieMasseAdhPrelAuto))
        Me.dGridAutorisations = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
        Me.Selected = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.LibelleCategoriePrestation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DateDebutAutorisation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DateFinAutorisation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RibComplet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomBanque = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Observations = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Iban = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Bic = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dBindAutorisations = New System.Windows.Forms.BindingSource(Me.components)
        Me.btnFermer = New Krypton.Toolkit.KryptonButton()
        Me.hgrModele = New Krypton.Toolkit.KryptonHeaderGroup()
        Me.txtBIC = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Me.dBindModeleAutorisation = New System.Windows.Forms.BindingSource(Me.components)
        Me.txtIBAN = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Me.txtDtCloture = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
        Me.cmbDetenteur = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        Me.CtlRib_Rib = New Lordaren.Facturation.Winforms.KryptonToolkit.Controls.CtlRib()
        Me.Txt_Observations = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Me.DtPick_DtDebAut = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
        Me.DtPick_DtFinAut = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
        Me.Btn_Annuler = New Krypton.Toolkit.KryptonButton()
        Me.Btn_Enregistrer = New Krypton.Toolkit.KryptonButton()
        Me.hgrAutorisations = New Krypton.Toolkit.KryptonHeaderGroup()
        Me.multiSel = New GallaTor.Winforms.KryptonToolkit.Controls.MultiSelect()
        CType(Me.dGridAutorisations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBindAutorisations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hgrModele, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hgrModele.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.hgrModele.Panel.SuspendLayout()
        CType(Me.txtBIC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBindModeleAutorisation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIBAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtCloture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDetenteur, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CtlRib_Rib, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Txt_Observations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DtPick_DtDebAut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DtPick_DtFinAut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hgrAutorisations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hgrAutorisations.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.hgrAutorisations.Panel.SuspendLayout()
        CType(Me.multiSel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dGridAutorisations
        '
        Me.dGridAutorisations.AllowUserToAddRows = False
        Me.dGridAutorisations.AllowUserToDeleteRows = False
        Me.dGridAutorisations.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(198, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        Me.dGridAutorisations.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dGridAutorisations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dGridAutorisations.AutoGenerateColumns = False
        Me.dGridAutorisations.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dGridAutorisations.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Selected, Me.LibelleCategoriePrestation, Me.DateDebutAutorisation, Me.DateFinAutorisation, Me.RibComplet, Me.NomBanque, Me.Observations, Me.Iban, Me.Bic})
        Me.dGridAutorisations.DataSource = Me.dBindAutorisations
        Me.dGridAutorisations.DisableContextMenu = False
        Me.dGridAutorisations.DisableTopLeftMenu = False
        Me.dGridAutorisations.Location = New System.Drawing.Point(3, 3)
        Me.dGridAutorisations.Name = "dGridAutorisations"
        Me.dGridAutorisations.RowHeadersWidth = 20
        Me.dGridAutorisations.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGridAutorisations.Size = New System.Drawing.Size(857, 142)
        Me.dGridAutorisations.TabIndex = 0
        '
        'Selected
        '
        Me.Selected.DataPropertyName = "Selected"
        Me.Selected.HeaderText = "*"
        Me.Selected.Name = "Selected"
        Me.Selected.Width = 20
        '
        'LibelleCategoriePrestation
        '
        Me.LibelleCategoriePrestation.DataPropertyName = "LibelleCategoriePrestation"
        Me.LibelleCategoriePrestation.HeaderText = "Type prestation"
        Me.LibelleCategoriePrestation.Name = "LibelleCategoriePrestation"
        Me.LibelleCategoriePrestation.ReadOnly = True
        Me.LibelleCategoriePrestation.Width = 200
        '
        'DateDebutAutorisation
        '
        Me.DateDebutAutorisation.DataPropertyName = "DateDebutAutorisation"
        Me.DateDebutAutorisation.HeaderText = "Dt. Déb."
        Me.DateDebutAutorisation.Name = "DateDebutAutorisation"
        Me.DateDebutAutorisation.ReadOnly = True
        Me.DateDebutAutorisation.Width = 90
        '
        'DateFinAutorisation
        '
        Me.DateFinAutorisation.DataPropertyName = "DateFinAutorisation"
        Me.DateFinAutorisation.HeaderText = "Dt. Fin"
        Me.DateFinAutorisation.Name = "DateFinAutorisation"
        Me.DateFinAutorisation.ReadOnly = True
        Me.DateFinAutorisation.Width = 90
        '
        'RibComplet
        '
        Me.RibComplet.DataPropertyName = "RibComplet"
        Me.RibComplet.HeaderText = "R.I.B"
        Me.RibComplet.Name = "RibComplet"
        Me.RibComplet.ReadOnly = True
        Me.RibComplet.Width = 160
        '
        'NomBanque
        '
        Me.NomBanque.DataPropertyName = "NomBanque"
        Me.NomBanque.HeaderText = "Banque"
        Me.NomBanque.Name = "NomBanque"
        Me.NomBanque.ReadOnly = True
        '
        'Observations
        '
        Me.Observations.DataPropertyName = "Observations"
        Me.Observations.HeaderText = "Observations"
        Me.Observations.Name = "Observations"
        Me.Observations.ReadOnly = True
        Me.Observations.Width = 150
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
        'dBindAutorisations
        '
        Me.dBindAutorisations.DataSource = GetType(Lordaren.Facturation.Objets.AdhesionPrelAuto)
        '
        'btnFermer
        '
        Me.btnFermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFermer.Location = New System.Drawing.Point(788, 436)
        Me.btnFermer.Name = "btnFermer"
        Me.btnFermer.Size = New System.Drawing.Size(71, 27)
        Me.btnFermer.StateCommon.Content.Image.ImageH = Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.btnFermer.StateCommon.Content.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Far
        Me.btnFermer.TabIndex = 3
        Me.btnFermer.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnFermer.Values.Image = CType(resources.GetObject("btnFermer.Values.Image"), System.Drawing.Image)
        Me.btnFermer.Values.Text = "Fermer"
        '
        'hgrModele
        '
        Me.hgrModele.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hgrModele.HeaderVisibleSecondary = False
        Me.hgrModele.Location = New System.Drawing.Point(0, 86)
        Me.hgrModele.Name = "hgrModele"
        '
        'hgrModele.Panel
        '
        Me.hgrModele.Panel.Controls.Add(Me.txtBIC)
        Me.hgrModele.Panel.Controls.Add(Me.txtIBAN)
        Me.hgrModele.Panel.Controls.Add(Me.txtDtCloture)
        Me.hgrModele.Panel.Controls.Add(Me.cmbDetenteur)
        Me.hgrModele.Panel.Controls.Add(Me.CtlRib_Rib)
        Me.hgrModele.Panel.Controls.Add(Me.Txt_Observations)
        Me.hgrModele.Panel.Controls.Add(Me.DtPick_DtDebAut)
        Me.hgrModele.Panel.Controls.Add(Me.DtPick_DtFinAut)
        Me.hgrModele.Panel.Controls.Add(Me.Btn_Annuler)
        Me.hgrModele.Panel.Controls.Add(Me.Btn_Enregistrer)
        Me.hgrModele.Size = New System.Drawing.Size(866, 171)
        Me.hgrModele.TabIndex = 0
        Me.hgrModele.ValuesPrimary.Heading = "Caractéristiques pour les autorisations de prélèvement sélectionnées"
        Me.hgrModele.ValuesPrimary.Image = CType(resources.GetObject("hgrModele.ValuesPrimary.Image"), System.Drawing.Image)
        '
        'txtBIC
        '
        Me.txtBIC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBIC.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.DefaultControl
        Me.txtBIC.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBIC.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindModeleAutorisation, "Bic", True))
        Me.txtBIC.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBIC.LabelText = "BIC"
        Me.txtBIC.Location = New System.Drawing.Point(475, 57)
        Me.txtBIC.MaxLength = 11
        Me.txtBIC.Name = "txtBIC"
        Me.txtBIC.Size = New System.Drawing.Size(378, 19)
        Me.txtBIC.TabIndex = 5
        Me.txtBIC.TextBackColor = System.Drawing.Color.Empty
        '
        'dBindModeleAutorisation
        '
        Me.dBindModeleAutorisation.DataSource = GetType(Lordaren.Facturation.Objets.AdhesionPrelAuto)
        '
        'txtIBAN
        '
        Me.txtIBAN.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.DefaultControl
        Me.txtIBAN.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtIBAN.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindModeleAutorisation, "IbanFormatted", True))
        Me.txtIBAN.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIBAN.LabelText = "IBAN"
        Me.txtIBAN.Location = New System.Drawing.Point(9, 57)
        Me.txtIBAN.MaxLength = 34
        Me.txtIBAN.Name = "txtIBAN"
        Me.txtIBAN.ReadOnly = True
        Me.txtIBAN.Size = New System.Drawing.Size(450, 19)
        Me.txtIBAN.TabIndex = 4
        Me.txtIBAN.TextBackColor = System.Drawing.Color.Empty
        '
        'txtDtCloture
        '
        Me.txtDtCloture.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.DefaultControl
        Me.txtDtCloture.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dBindModeleAutorisation, "DateFinAutorisation", True))
        Me.txtDtCloture.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDtCloture.LabelText = "Clôture des autorisations à la date du"
        Me.txtDtCloture.Location = New System.Drawing.Point(9, 31)
        Me.txtDtCloture.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.txtDtCloture.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.txtDtCloture.Name = "txtDtCloture"
        Me.txtDtCloture.Size = New System.Drawing.Size(278, 18)
        Me.txtDtCloture.TabIndex = 7
        '
        'cmbDetenteur
        '
        Me.cmbDetenteur.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDetenteur.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.DefaultControl
        Me.cmbDetenteur.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.dBindModeleAutorisation, "TiersUniqueId", True))
        Me.cmbDetenteur.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDetenteur.Location = New System.Drawing.Point(9, 7)
        Me.cmbDetenteur.Name = "cmbDetenteur"
        Me.cmbDetenteur.Size = New System.Drawing.Size(845, 19)
        Me.cmbDetenteur.TabIndex = 0
        Me.cmbDetenteur.Titre = "Tiers rattaché"
        '
        'CtlRib_Rib
        '
        Me.CtlRib_Rib.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.DefaultControl
        Me.CtlRib_Rib.DataBindings.Add(New System.Windows.Forms.Binding("CodeBanque", Me.dBindModeleAutorisation, "CodeBanque", True))
        Me.CtlRib_Rib.DataBindings.Add(New System.Windows.Forms.Binding("NumeroCompte", Me.dBindModeleAutorisation, "NumCompte", True))
        Me.CtlRib_Rib.DataBindings.Add(New System.Windows.Forms.Binding("NomBanque", Me.dBindModeleAutorisation, "NomBanque", True))
        Me.CtlRib_Rib.DataBindings.Add(New System.Windows.Forms.Binding("CodeGuichet", Me.dBindModeleAutorisation, "CodeGuichet", True))
        Me.CtlRib_Rib.DataBindings.Add(New System.Windows.Forms.Binding("CleRib", Me.dBindModeleAutorisation, "CleRib", True))
        Me.CtlRib_Rib.Location = New System.Drawing.Point(9, 31)
        Me.CtlRib_Rib.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlRib_Rib.Name = "CtlRib_Rib"
        Me.CtlRib_Rib.Size = New System.Drawing.Size(551, 24)
        Me.CtlRib_Rib.TabIndex = 1
        '
        'Txt_Observations
        '
        Me.Txt_Observations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Observations.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.DefaultControl
        Me.Txt_Observations.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindModeleAutorisation, "Observations", True))
        Me.Txt_Observations.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Observations.LabelText = "Observations"
        Me.Txt_Observations.Location = New System.Drawing.Point(9, 82)
        Me.Txt_Observations.MaxLength = 255
        Me.Txt_Observations.Multiline = True
        Me.Txt_Observations.Name = "Txt_Observations"
        Me.Txt_Observations.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Txt_Observations.Size = New System.Drawing.Size(658, 56)
        Me.Txt_Observations.TabIndex = 6
        Me.Txt_Observations.TextBackColor = System.Drawing.Color.Empty
        '
        'DtPick_DtDebAut
        '
        Me.DtPick_DtDebAut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DtPick_DtDebAut.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.DefaultControl
        Me.DtPick_DtDebAut.ClearOnDeletePressed = False
        Me.DtPick_DtDebAut.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dBindModeleAutorisation, "DateDebutAutorisation", True))
        Me.DtPick_DtDebAut.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtPick_DtDebAut.LabelText = "valable du"
        Me.DtPick_DtDebAut.Location = New System.Drawing.Point(596, 33)
        Me.DtPick_DtDebAut.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.DtPick_DtDebAut.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.DtPick_DtDebAut.Name = "DtPick_DtDebAut"
        Me.DtPick_DtDebAut.Size = New System.Drawing.Size(145, 18)
        Me.DtPick_DtDebAut.TabIndex = 2
        '
        'DtPick_DtFinAut
        '
        Me.DtPick_DtFinAut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DtPick_DtFinAut.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.DefaultControl
        Me.DtPick_DtFinAut.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dBindModeleAutorisation, "DateFinAutorisation", True))
        Me.DtPick_DtFinAut.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtPick_DtFinAut.LabelText = "au"
        Me.DtPick_DtFinAut.Location = New System.Drawing.Point(747, 33)
        Me.DtPick_DtFinAut.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.DtPick_DtFinAut.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.DtPick_DtFinAut.Name = "DtPick_DtFinAut"
        Me.DtPick_DtFinAut.Size = New System.Drawing.Size(106, 18)
        Me.DtPick_DtFinAut.TabIndex = 3
        '
        'Btn_Annuler
        '
        Me.Btn_Annuler.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Annuler.Location = New System.Drawing.Point(673, 113)
        Me.Btn_Annuler.Name = "Btn_Annuler"
        Me.Btn_Annuler.Size = New System.Drawing.Size(181, 25)
        Me.Btn_Annuler.StateCommon.Content.Image.ImageH = Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.Btn_Annuler.StateCommon.Content.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Far
        Me.Btn_Annuler.TabIndex = 9
        Me.Btn_Annuler.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Annuler.Values.Image = CType(resources.GetObject("Btn_Annuler.Values.Image"), System.Drawing.Image)
        Me.Btn_Annuler.Values.Text = "Annuler les modifications"
        '
        'Btn_Enregistrer
        '
        Me.Btn_Enregistrer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Enregistrer.Location = New System.Drawing.Point(673, 83)
        Me.Btn_Enregistrer.Name = "Btn_Enregistrer"
        Me.Btn_Enregistrer.Size = New System.Drawing.Size(181, 25)
        Me.Btn_Enregistrer.StateCommon.Content.Image.ImageH = Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.Btn_Enregistrer.StateCommon.Content.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Far
        Me.Btn_Enregistrer.TabIndex = 8
        Me.Btn_Enregistrer.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Enregistrer.Values.Image = CType(resources.GetObject("Btn_Enregistrer.Values.Image"), System.Drawing.Image)
        Me.Btn_Enregistrer.Values.Text = "Enregistrer les modifications"
        '
        'hgrAutorisations
        '
        Me.hgrAutorisations.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hgrAutorisations.HeaderVisibleSecondary = False
        Me.hgrAutorisations.Location = New System.Drawing.Point(0, 256)
        Me.hgrAutorisations.Name = "hgrAutorisations"
        '
        'hgrAutorisations.Panel
        '
        Me.hgrAutorisations.Panel.Controls.Add(Me.dGridAutorisations)
        Me.hgrAutorisations.Size = New System.Drawing.Size(866, 177)
        Me.hgrAutorisations.TabIndex = 1
        Me.hgrAutorisations.ValuesPrimary.Heading = "Types d'autorisation modifiables"
        Me.hgrAutorisations.ValuesPrimary.Image = CType(resources.GetObject("hgrAutorisations.ValuesPrimary.Image"), System.Drawing.Image)
        '
        'multiSel
        '
        Me.multiSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.multiSel.Location = New System.Drawing.Point(7, 436)
        Me.multiSel.MaximumSize = New System.Drawing.Size(50, 27)
        Me.multiSel.MinimumSize = New System.Drawing.Size(50, 27)
        Me.multiSel.Name = "multiSel"
        Me.multiSel.Size = New System.Drawing.Size(50, 27)
        Me.multiSel.TabIndex = 2
        '
        'SaisieMasseAdhPrelAuto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BanniereImage = CType(resources.GetObject("$this.BanniereImage"), System.Drawing.Image)
        Me.BanniereTexte = "Cette fenêtre permet de mettre à jour ou modifier en une fois une série d'autorisa" &
    "tions de prélèvement."
        Me.BanniereTitre = "Mise à jour groupée d'autorisations de prélèvement."
        Me.ClientSize = New System.Drawing.Size(866, 488)
        Me.Controls.Add(Me.multiSel)
        Me.Controls.Add(Me.hgrAutorisations)
        Me.Controls.Add(Me.hgrModele)
        Me.Controls.Add(Me.btnFermer)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SaisieMasseAdhPrelAuto"
        Me.ShowBanniere = True
        Me.ShowSizeGrip = False
        Me.ShowStatusStrip = True
        Me.Text = "Mise à jour d'autorisations de prélèvement"
        Me.Controls.SetChildIndex(Me.btnFermer, 0)
        Me.Controls.SetChildIndex(Me.hgrModele, 0)
        Me.Controls.SetChildIndex(Me.hgrAutorisations, 0)
        Me.Controls.SetChildIndex(Me.multiSel, 0)
        CType(Me.dGridAutorisations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBindAutorisations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.hgrModele.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hgrModele.Panel.ResumeLayout(False)
        CType(Me.hgrModele, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBIC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBindModeleAutorisation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIBAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtCloture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDetenteur, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CtlRib_Rib, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Txt_Observations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DtPick_DtDebAut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DtPick_DtFinAut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.hgrAutorisations.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hgrAutorisations.Panel.ResumeLayout(False)
        CType(Me.hgrAutorisations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.multiSel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents dGridAutorisations As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Private WithEvents dBindAutorisations As System.Windows.Forms.BindingSource
    Private WithEvents dBindModeleAutorisation As System.Windows.Forms.BindingSource
    Private WithEvents btnFermer As Krypton.Toolkit.KryptonButton
    Private WithEvents hgrModele As Krypton.Toolkit.KryptonHeaderGroup
    Private WithEvents cmbDetenteur As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Private WithEvents CtlRib_Rib As Lordaren.Facturation.Winforms.KryptonToolkit.Controls.CtlRib
    Private WithEvents Txt_Observations As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents DtPick_DtDebAut As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents DtPick_DtFinAut As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents Btn_Annuler As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Enregistrer As Krypton.Toolkit.KryptonButton
    Private WithEvents hgrAutorisations As Krypton.Toolkit.KryptonHeaderGroup
    Private WithEvents multiSel As GallaTor.Winforms.KryptonToolkit.Controls.MultiSelect
    Private WithEvents txtDtCloture As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents txtBIC As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents txtIBAN As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents Selected As DataGridViewCheckBoxColumn
    Private WithEvents LibelleCategoriePrestation As DataGridViewTextBoxColumn
    Private WithEvents DateDebutAutorisation As DataGridViewTextBoxColumn
    Private WithEvents DateFinAutorisation As DataGridViewTextBoxColumn
    Private WithEvents RibComplet As DataGridViewTextBoxColumn
    Private WithEvents NomBanque As DataGridViewTextBoxColumn
    Private WithEvents Observations As DataGridViewTextBoxColumn
    Private WithEvents Iban As DataGridViewTextBoxColumn
    Private WithEvents Bic As DataGridViewTextBoxColumn
End Class
End Namespace
