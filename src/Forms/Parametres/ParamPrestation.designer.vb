Option Compare Binary
Option Explicit On
Option Infer Off
Option Strict On


Namespace Forms.Parametres
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class ParamPrestation
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur de formulaires Windows
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur de formulaires Windows
    'Elle peut être modifiée à l'aide du Concepteur de formulaires Windows.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New ComponentModel.Container
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(ParamPrestation))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Annee = New System.Windows.Forms.DataGridViewTextBoxColumn
        Type = New System.Windows.Forms.DataGridViewTextBoxColumn
        Montant = New System.Windows.Forms.DataGridViewTextBoxColumn
        DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Btn_Fermer = New Krypton.Toolkit.KryptonButton
        dGrid_Prestation = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
        Col_CodePrestation = New System.Windows.Forms.DataGridViewTextBoxColumn
        Col_Libelle = New System.Windows.Forms.DataGridViewTextBoxColumn
        Col_TauxTVA = New System.Windows.Forms.DataGridViewTextBoxColumn
        TypeSpecial = New System.Windows.Forms.DataGridViewTextBoxColumn
        Col_DtDebValidite = New System.Windows.Forms.DataGridViewTextBoxColumn
        Col_DtFinValidite = New System.Windows.Forms.DataGridViewTextBoxColumn
        LibellePrestationForPrint = New System.Windows.Forms.DataGridViewTextBoxColumn
        colGroupe = New System.Windows.Forms.DataGridViewTextBoxColumn
        dBind_Prestation = New System.Windows.Forms.BindingSource(components)
        Btn_NewPrest = New Krypton.Toolkit.KryptonButton
        Btn_EffacerPrest = New Krypton.Toolkit.KryptonButton
        Btn_ModifierPrest = New Krypton.Toolkit.KryptonButton
        Btn_SupprimerPrest = New Krypton.Toolkit.KryptonButton
        Btn_AjouterPrest = New Krypton.Toolkit.KryptonButton
        txtTauxRemise = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        dBind_ModifPrestation = New System.Windows.Forms.BindingSource(components)
        txtLibelle = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        KryptonGroup1 = New Krypton.Toolkit.KryptonGroup
        ctlOrg_Organisme = New Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector
        KryptonLabel1 = New Krypton.Toolkit.KryptonLabel
        KryptonSplitContainer1 = New Krypton.Toolkit.KryptonSplitContainer
        KryptonGroup3 = New Krypton.Toolkit.KryptonGroup
        txtPrefixeCategorieOctagri = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        dBind_ModifCategorie = New System.Windows.Forms.BindingSource(components)
        ckEstTypeSpecial = New Krypton.Toolkit.KryptonCheckBox
        picInfoFicher = New System.Windows.Forms.PictureBox
        Btn_NewCategorie = New Krypton.Toolkit.KryptonButton
        KryptonLabel3 = New Krypton.Toolkit.KryptonLabel
        Btn_EffacerCategorie = New Krypton.Toolkit.KryptonButton
        dGrid_CategorieArticle = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
        Col_IDCategorie = New System.Windows.Forms.DataGridViewTextBoxColumn
        Col_LibCategorie = New System.Windows.Forms.DataGridViewTextBoxColumn
        Col_EstTypeSpecial = New System.Windows.Forms.DataGridViewCheckBoxColumn
        colPrefixeCategorieOctagri = New System.Windows.Forms.DataGridViewTextBoxColumn
        dBind_Categorie = New System.Windows.Forms.BindingSource(components)
        Btn_ModifierCategorie = New Krypton.Toolkit.KryptonButton
        txtIdCategorie = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Btn_SupprimerCategorie = New Krypton.Toolkit.KryptonButton
        txtLibCategorie = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Btn_AjouterCategorie = New Krypton.Toolkit.KryptonButton
        KryptonGroup2 = New Krypton.Toolkit.KryptonGroup
        cmbGroupe = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
        cmbTypeSpecial = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
        txtCode = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        txtLibelleForPrint = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        lblIdPrest = New Krypton.Toolkit.KryptonLabel
        DtPick_DtFinValidite = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
        DtPick_DtDebValidite = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
        KryptonLabel2 = New Krypton.Toolkit.KryptonLabel
        CType(dGrid_Prestation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(dBind_Prestation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(txtTauxRemise, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(dBind_ModifPrestation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(txtLibelle, System.ComponentModel.ISupportInitialize).BeginInit()
        TableLayoutPanel1.SuspendLayout()
        CType(KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        KryptonGroup1.Panel.SuspendLayout()
        CType(ctlOrg_Organisme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonSplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonSplitContainer1.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        KryptonSplitContainer1.Panel1.SuspendLayout()
        CType(KryptonSplitContainer1.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        KryptonSplitContainer1.Panel2.SuspendLayout()
        CType(KryptonGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonGroup3.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        KryptonGroup3.Panel.SuspendLayout()
        CType(txtPrefixeCategorieOctagri, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(dBind_ModifCategorie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(picInfoFicher, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(dGrid_CategorieArticle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(dBind_Categorie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(txtIdCategorie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(txtLibCategorie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        KryptonGroup2.Panel.SuspendLayout()
        CType(cmbGroupe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(cmbTypeSpecial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(txtCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(txtLibelleForPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(DtPick_DtFinValidite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(DtPick_DtDebValidite, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        '
        'Annee
        '
        Annee.HeaderText = "An."
        Annee.Name = "Annee"
        Annee.ReadOnly = True
        Annee.Width = 40
        '
        'Type
        '
        Type.HeaderText = "Type"
        Type.Name = "Type"
        Type.ReadOnly = True
        '
        'Montant
        '
        Montant.HeaderText = "Mont."
        Montant.Name = "Montant"
        Montant.ReadOnly = True
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewTextBoxColumn1.DataPropertyName = "Parent"
        DataGridViewTextBoxColumn1.HeaderText = "Parent"
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewTextBoxColumn2.DataPropertyName = "Parent"
        DataGridViewTextBoxColumn2.HeaderText = "Parent"
        DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'Btn_Fermer
        '
        Btn_Fermer.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Btn_Fermer.Location = New System.Drawing.Point(743, 21)
        Btn_Fermer.Name = "Btn_Fermer"
        Btn_Fermer.Size = New System.Drawing.Size(70, 30)
        Btn_Fermer.TabIndex = 3
        Btn_Fermer.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), System.Drawing.Image)
        Btn_Fermer.Values.Text = "Fermer"
        '
        'dGrid_Prestation
        '
        dGrid_Prestation.AllowUserToAddRows = False
        dGrid_Prestation.AllowUserToDeleteRows = False
        dGrid_Prestation.AllowUserToResizeColumns = False
        dGrid_Prestation.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(198, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.White
        dGrid_Prestation.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        dGrid_Prestation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        dGrid_Prestation.AutoGenerateColumns = False
        dGrid_Prestation.BorderStyle = System.Windows.Forms.BorderStyle.None
        dGrid_Prestation.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Col_CodePrestation, Col_Libelle, Col_TauxTVA, TypeSpecial, Col_DtDebValidite, Col_DtFinValidite, LibellePrestationForPrint, colGroupe})
        dGrid_Prestation.DataSource = dBind_Prestation
        dGrid_Prestation.DisableContextMenu = False
        dGrid_Prestation.DisableTopLeftMenu = False
        dGrid_Prestation.Location = New System.Drawing.Point(11, 38)
        dGrid_Prestation.Name = "dGrid_Prestation"
        dGrid_Prestation.ReadOnly = True
        dGrid_Prestation.RowHeadersWidth = 20
        dGrid_Prestation.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dGrid_Prestation.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        dGrid_Prestation.Size = New System.Drawing.Size(810, 135)
        dGrid_Prestation.TabIndex = 1
        '
        'Col_CodePrestation
        '
        Col_CodePrestation.DataPropertyName = "CodePrestation"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.Format = "C2"
        Col_CodePrestation.DefaultCellStyle = DataGridViewCellStyle12
        Col_CodePrestation.HeaderText = "Code"
        Col_CodePrestation.Name = "Col_CodePrestation"
        Col_CodePrestation.ReadOnly = True
        Col_CodePrestation.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Col_CodePrestation.Width = 80
        '
        'Col_Libelle
        '
        Col_Libelle.DataPropertyName = "LibellePrestation"
        Col_Libelle.HeaderText = "Libellé"
        Col_Libelle.Name = "Col_Libelle"
        Col_Libelle.ReadOnly = True
        Col_Libelle.Width = 250
        '
        'Col_TauxTVA
        '
        Col_TauxTVA.DataPropertyName = "TauxRemisePrelAuto"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle22.Format = "P2"
        Col_TauxTVA.DefaultCellStyle = DataGridViewCellStyle22
        Col_TauxTVA.HeaderText = "Tx. Rem."
        Col_TauxTVA.Name = "Col_TauxTVA"
        Col_TauxTVA.ReadOnly = True
        Col_TauxTVA.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Col_TauxTVA.Width = 70
        '
        'TypeSpecial
        '
        TypeSpecial.DataPropertyName = "TypeSpecial"
        TypeSpecial.HeaderText = "Ty. spéc."
        TypeSpecial.Name = "TypeSpecial"
        TypeSpecial.ReadOnly = True
        TypeSpecial.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        TypeSpecial.Width = 60
        '
        'Col_DtDebValidite
        '
        Col_DtDebValidite.DataPropertyName = "DateDebutValidite"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Col_DtDebValidite.DefaultCellStyle = DataGridViewCellStyle2
        Col_DtDebValidite.HeaderText = "Valide du"
        Col_DtDebValidite.Name = "Col_DtDebValidite"
        Col_DtDebValidite.ReadOnly = True
        Col_DtDebValidite.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Col_DtDebValidite.Width = 90
        '
        'Col_DtFinValidite
        '
        Col_DtFinValidite.DataPropertyName = "DateFinValidite"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Col_DtFinValidite.DefaultCellStyle = DataGridViewCellStyle3
        Col_DtFinValidite.HeaderText = "jusqu'au"
        Col_DtFinValidite.Name = "Col_DtFinValidite"
        Col_DtFinValidite.ReadOnly = True
        Col_DtFinValidite.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Col_DtFinValidite.Width = 90
        '
        'LibellePrestationForPrint
        '
        LibellePrestationForPrint.DataPropertyName = "LibellePrestationForPrint"
        LibellePrestationForPrint.HeaderText = "Libellé (pour impression)"
        LibellePrestationForPrint.Name = "LibellePrestationForPrint"
        LibellePrestationForPrint.ReadOnly = True
        LibellePrestationForPrint.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        LibellePrestationForPrint.Width = 200
        '
        'colGroupe
        '
        colGroupe.DataPropertyName = "Groupe"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        colGroupe.DefaultCellStyle = DataGridViewCellStyle1
        colGroupe.HeaderText = "Groupe"
        colGroupe.Name = "colGroupe"
        colGroupe.ReadOnly = True
        colGroupe.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        colGroupe.Width = 60
        '
        'dBind_Prestation
        '
        dBind_Prestation.AllowNew = False
        dBind_Prestation.DataSource = GetType(Lordaren.Facturation.Objets.Prestation)
        '
        'Btn_NewPrest
        '
        Btn_NewPrest.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Btn_NewPrest.Location = New System.Drawing.Point(11, 260)
        Btn_NewPrest.Name = "Btn_NewPrest"
        Btn_NewPrest.Size = New System.Drawing.Size(83, 26)
        Btn_NewPrest.TabIndex = 15
        Btn_NewPrest.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Btn_NewPrest.Values.Image = CType(resources.GetObject("Btn_NewPrest.Values.Image"), System.Drawing.Image)
        Btn_NewPrest.Values.Text = "Nouveau"
        '
        'Btn_EffacerPrest
        '
        Btn_EffacerPrest.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Btn_EffacerPrest.Enabled = False
        Btn_EffacerPrest.Location = New System.Drawing.Point(100, 260)
        Btn_EffacerPrest.Name = "Btn_EffacerPrest"
        Btn_EffacerPrest.Size = New System.Drawing.Size(94, 26)
        Btn_EffacerPrest.TabIndex = 14
        Btn_EffacerPrest.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Btn_EffacerPrest.Values.Image = CType(resources.GetObject("Btn_EffacerPrest.Values.Image"), System.Drawing.Image)
        Btn_EffacerPrest.Values.Text = "Réinitialiser"
        '
        'Btn_ModifierPrest
        '
        Btn_ModifierPrest.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Btn_ModifierPrest.Enabled = False
        Btn_ModifierPrest.Location = New System.Drawing.Point(547, 260)
        Btn_ModifierPrest.Name = "Btn_ModifierPrest"
        Btn_ModifierPrest.Size = New System.Drawing.Size(134, 26)
        Btn_ModifierPrest.TabIndex = 11
        Btn_ModifierPrest.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Btn_ModifierPrest.Values.Image = CType(resources.GetObject("Btn_ModifierPrest.Values.Image"), System.Drawing.Image)
        Btn_ModifierPrest.Values.Text = "Modifier prestation"
        '
        'Btn_SupprimerPrest
        '
        Btn_SupprimerPrest.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Btn_SupprimerPrest.Enabled = False
        Btn_SupprimerPrest.Location = New System.Drawing.Point(687, 260)
        Btn_SupprimerPrest.Name = "Btn_SupprimerPrest"
        Btn_SupprimerPrest.Size = New System.Drawing.Size(134, 26)
        Btn_SupprimerPrest.TabIndex = 13
        Btn_SupprimerPrest.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Btn_SupprimerPrest.Values.Image = CType(resources.GetObject("Btn_SupprimerPrest.Values.Image"), System.Drawing.Image)
        Btn_SupprimerPrest.Values.Text = "Supprimer prestation"
        '
        'Btn_AjouterPrest
        '
        Btn_AjouterPrest.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Btn_AjouterPrest.Enabled = False
        Btn_AjouterPrest.Location = New System.Drawing.Point(407, 260)
        Btn_AjouterPrest.Name = "Btn_AjouterPrest"
        Btn_AjouterPrest.Size = New System.Drawing.Size(134, 26)
        Btn_AjouterPrest.TabIndex = 12
        Btn_AjouterPrest.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Btn_AjouterPrest.Values.Image = CType(resources.GetObject("Btn_AjouterPrest.Values.Image"), System.Drawing.Image)
        Btn_AjouterPrest.Values.Text = "Ajouter prestation"
        '
        'txtTauxRemise
        '
        txtTauxRemise.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        txtTauxRemise.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Default
        txtTauxRemise.DataBindings.Add(New System.Windows.Forms.Binding("Text", dBind_ModifPrestation, "TauxRemisePrelAuto", True))
        txtTauxRemise.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtTauxRemise.LabelText = "Taux Remise"
        txtTauxRemise.Location = New System.Drawing.Point(641, 179)
        txtTauxRemise.MaxLength = 32767
        txtTauxRemise.Name = "txtTauxRemise"
        txtTauxRemise.Size = New System.Drawing.Size(119, 22)
        txtTauxRemise.TabIndex = 4
        txtTauxRemise.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        txtTauxRemise.TextBackColor = System.Drawing.Color.Empty
        '
        'dBind_ModifPrestation
        '
        dBind_ModifPrestation.DataSource = GetType(Lordaren.Facturation.Objets.Prestation)
        '
        'txtLibelle
        '
        txtLibelle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtLibelle.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Default
        txtLibelle.DataBindings.Add(New System.Windows.Forms.Binding("Text", dBind_ModifPrestation, "LibellePrestation", True))
        txtLibelle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtLibelle.LabelText = "Libellé"
        txtLibelle.Location = New System.Drawing.Point(154, 179)
        txtLibelle.MaxLength = 100
        txtLibelle.Name = "txtLibelle"
        txtLibelle.Size = New System.Drawing.Size(481, 22)
        txtLibelle.TabIndex = 3
        txtLibelle.TextBackColor = System.Drawing.Color.Empty
        '
        'TableLayoutPanel1
        '
        TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        TableLayoutPanel1.ColumnCount = 1
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        TableLayoutPanel1.Controls.Add(KryptonGroup1, 0, 0)
        TableLayoutPanel1.Controls.Add(KryptonSplitContainer1, 0, 1)
        TableLayoutPanel1.Location = New System.Drawing.Point(6, 8)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 2
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 48.34906!))
        TableLayoutPanel1.Size = New System.Drawing.Size(844, 602)
        TableLayoutPanel1.TabIndex = 0
        '
        'KryptonGroup1
        '
        KryptonGroup1.Dock = System.Windows.Forms.DockStyle.Fill
        KryptonGroup1.Location = New System.Drawing.Point(3, 3)
        KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        KryptonGroup1.Panel.Controls.Add(ctlOrg_Organisme)
        KryptonGroup1.Panel.Controls.Add(KryptonLabel1)
        KryptonGroup1.Panel.Controls.Add(Btn_Fermer)
        KryptonGroup1.Size = New System.Drawing.Size(838, 74)
        KryptonGroup1.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        KryptonGroup1.StateCommon.Border.Rounding = 7.0!
        KryptonGroup1.TabIndex = 0
        '
        'ctlOrg_Organisme
        '
        ctlOrg_Organisme.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Default
        ctlOrg_Organisme.DisplayMode = Lordaren.Winforms.KryptonToolkit.Controls.CtlOrganismeDisplayMode.NomOrCode
        ctlOrg_Organisme.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ctlOrg_Organisme.LoadMode = Lordaren.Winforms.KryptonToolkit.Controls.CtlOrganismeLoadMode.DirectOrganisme
        ctlOrg_Organisme.Location = New System.Drawing.Point(9, 33)
        ctlOrg_Organisme.Name = "ctlOrg_Organisme"
        ctlOrg_Organisme.Size = New System.Drawing.Size(479, 22)
        ctlOrg_Organisme.TabIndex = 1
        '
        'KryptonLabel1
        '
        KryptonLabel1.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        KryptonLabel1.Location = New System.Drawing.Point(3, 3)
        KryptonLabel1.Name = "KryptonLabel1"
        KryptonLabel1.Size = New System.Drawing.Size(198, 29)
        KryptonLabel1.TabIndex = 0
        KryptonLabel1.Values.Text = "Paramètres généraux"
        '
        'KryptonSplitContainer1
        '
        KryptonSplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        KryptonSplitContainer1.Location = New System.Drawing.Point(3, 83)
        KryptonSplitContainer1.Name = "KryptonSplitContainer1"
        KryptonSplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'KryptonSplitContainer1.Panel1
        '
        KryptonSplitContainer1.Panel1.Controls.Add(KryptonGroup3)
        '
        'KryptonSplitContainer1.Panel2
        '
        KryptonSplitContainer1.Panel2.Controls.Add(KryptonGroup2)
        KryptonSplitContainer1.SeparatorStyle = Krypton.Toolkit.SeparatorStyle.HighProfile
        KryptonSplitContainer1.Size = New System.Drawing.Size(838, 516)
        KryptonSplitContainer1.SplitterDistance = 212
        KryptonSplitContainer1.TabIndex = 1
        '
        'KryptonGroup3
        '
        KryptonGroup3.Dock = System.Windows.Forms.DockStyle.Fill
        KryptonGroup3.Location = New System.Drawing.Point(0, 0)
        KryptonGroup3.Name = "KryptonGroup3"
        '
        'KryptonGroup3.Panel
        '
        KryptonGroup3.Panel.Controls.Add(txtPrefixeCategorieOctagri)
        KryptonGroup3.Panel.Controls.Add(ckEstTypeSpecial)
        KryptonGroup3.Panel.Controls.Add(picInfoFicher)
        KryptonGroup3.Panel.Controls.Add(Btn_NewCategorie)
        KryptonGroup3.Panel.Controls.Add(KryptonLabel3)
        KryptonGroup3.Panel.Controls.Add(Btn_EffacerCategorie)
        KryptonGroup3.Panel.Controls.Add(dGrid_CategorieArticle)
        KryptonGroup3.Panel.Controls.Add(Btn_ModifierCategorie)
        KryptonGroup3.Panel.Controls.Add(txtIdCategorie)
        KryptonGroup3.Panel.Controls.Add(Btn_SupprimerCategorie)
        KryptonGroup3.Panel.Controls.Add(txtLibCategorie)
        KryptonGroup3.Panel.Controls.Add(Btn_AjouterCategorie)
        KryptonGroup3.Size = New System.Drawing.Size(838, 212)
        KryptonGroup3.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        KryptonGroup3.StateCommon.Border.Rounding = 7.0!
        KryptonGroup3.TabIndex = 1
        '
        'txtPrefixeCategorieOctagri
        '
        txtPrefixeCategorieOctagri.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        txtPrefixeCategorieOctagri.DataBindings.Add(New System.Windows.Forms.Binding("Text", dBind_ModifCategorie, "PrefixeCategorieOctagri", True))
        txtPrefixeCategorieOctagri.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtPrefixeCategorieOctagri.Location = New System.Drawing.Point(726, 147)
        txtPrefixeCategorieOctagri.MaxLength = 5
        txtPrefixeCategorieOctagri.Name = "txtPrefixeCategorieOctagri"
        txtPrefixeCategorieOctagri.ShowLabel = False
        txtPrefixeCategorieOctagri.Size = New System.Drawing.Size(59, 22)
        txtPrefixeCategorieOctagri.TabIndex = 16
        txtPrefixeCategorieOctagri.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        txtPrefixeCategorieOctagri.TextBackColor = System.Drawing.Color.Empty
        '
        'dBind_ModifCategorie
        '
        dBind_ModifCategorie.DataSource = GetType(Lordaren.Facturation.Objets.CategoriePrestation)
        '
        'ckEstTypeSpecial
        '
        ckEstTypeSpecial.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        ckEstTypeSpecial.DataBindings.Add(New System.Windows.Forms.Binding("Checked", dBind_ModifCategorie, "EstTypeSpecial", True))
        ckEstTypeSpecial.Location = New System.Drawing.Point(639, 146)
        ckEstTypeSpecial.Name = "ckEstTypeSpecial"
        ckEstTypeSpecial.Size = New System.Drawing.Size(80, 20)
        ckEstTypeSpecial.TabIndex = 4
        ckEstTypeSpecial.Values.Text = "Est spécial"
        '
        'picInfoFicher
        '
        picInfoFicher.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        picInfoFicher.BackColor = System.Drawing.Color.Transparent
        picInfoFicher.Image = CType(resources.GetObject("picInfoFicher.Image"), System.Drawing.Image)
        picInfoFicher.Location = New System.Drawing.Point(98, 150)
        picInfoFicher.Name = "picInfoFicher"
        picInfoFicher.Size = New System.Drawing.Size(16, 16)
        picInfoFicher.TabIndex = 15
        picInfoFicher.TabStop = False
        '
        'Btn_NewCategorie
        '
        Btn_NewCategorie.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Btn_NewCategorie.Location = New System.Drawing.Point(6, 144)
        Btn_NewCategorie.Name = "Btn_NewCategorie"
        Btn_NewCategorie.Size = New System.Drawing.Size(24, 26)
        Btn_NewCategorie.TabIndex = 8
        Btn_NewCategorie.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Btn_NewCategorie.Values.Image = CType(resources.GetObject("Btn_NewCategorie.Values.Image"), System.Drawing.Image)
        '
        'KryptonLabel3
        '
        KryptonLabel3.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        KryptonLabel3.Location = New System.Drawing.Point(1, 3)
        KryptonLabel3.Name = "KryptonLabel3"
        KryptonLabel3.Size = New System.Drawing.Size(226, 29)
        KryptonLabel3.TabIndex = 0
        KryptonLabel3.Values.Text = "Catégorie de prestations"
        '
        'Btn_EffacerCategorie
        '
        Btn_EffacerCategorie.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Btn_EffacerCategorie.Enabled = False
        Btn_EffacerCategorie.Location = New System.Drawing.Point(791, 144)
        Btn_EffacerCategorie.Name = "Btn_EffacerCategorie"
        Btn_EffacerCategorie.Size = New System.Drawing.Size(24, 26)
        Btn_EffacerCategorie.TabIndex = 9
        Btn_EffacerCategorie.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Btn_EffacerCategorie.Values.Image = CType(resources.GetObject("Btn_EffacerCategorie.Values.Image"), System.Drawing.Image)
        Btn_EffacerCategorie.Values.Text = ""
        '
        'dGrid_CategorieArticle
        '
        dGrid_CategorieArticle.AllowUserToAddRows = False
        dGrid_CategorieArticle.AllowUserToDeleteRows = False
        dGrid_CategorieArticle.AllowUserToResizeColumns = False
        dGrid_CategorieArticle.AllowUserToResizeRows = False
        DataGridViewCellStyle32.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle32.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(198, Byte), Integer))
        DataGridViewCellStyle32.SelectionForeColor = System.Drawing.Color.White
        dGrid_CategorieArticle.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle32
        dGrid_CategorieArticle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        dGrid_CategorieArticle.AutoGenerateColumns = False
        dGrid_CategorieArticle.BorderStyle = System.Windows.Forms.BorderStyle.None
        dGrid_CategorieArticle.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Col_IDCategorie, Col_LibCategorie, Col_EstTypeSpecial, colPrefixeCategorieOctagri})
        dGrid_CategorieArticle.DataSource = dBind_Categorie
        dGrid_CategorieArticle.DisableContextMenu = False
        dGrid_CategorieArticle.DisableTopLeftMenu = False
        dGrid_CategorieArticle.Location = New System.Drawing.Point(8, 38)
        dGrid_CategorieArticle.MultiSelect = False
        dGrid_CategorieArticle.Name = "dGrid_CategorieArticle"
        dGrid_CategorieArticle.ReadOnly = True
        dGrid_CategorieArticle.RowHeadersWidth = 20
        dGrid_CategorieArticle.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dGrid_CategorieArticle.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        dGrid_CategorieArticle.Size = New System.Drawing.Size(807, 102)
        dGrid_CategorieArticle.TabIndex = 1
        '
        'Col_IDCategorie
        '
        Col_IDCategorie.DataPropertyName = "IdCategorie"
        Col_IDCategorie.FillWeight = 60.0!
        Col_IDCategorie.HeaderText = "Code"
        Col_IDCategorie.Name = "Col_IDCategorie"
        Col_IDCategorie.ReadOnly = True
        Col_IDCategorie.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Col_IDCategorie.Width = 60
        '
        'Col_LibCategorie
        '
        Col_LibCategorie.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Col_LibCategorie.DataPropertyName = "LibelleCategorie"
        Col_LibCategorie.HeaderText = "Libellé"
        Col_LibCategorie.Name = "Col_LibCategorie"
        Col_LibCategorie.ReadOnly = True
        Col_LibCategorie.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Col_EstTypeSpecial
        '
        Col_EstTypeSpecial.DataPropertyName = "EstTypeSpecial"
        Col_EstTypeSpecial.HeaderText = "Spécial"
        Col_EstTypeSpecial.Name = "Col_EstTypeSpecial"
        Col_EstTypeSpecial.ReadOnly = True
        Col_EstTypeSpecial.Width = 80
        '
        'colPrefixeCategorieOctagri
        '
        colPrefixeCategorieOctagri.DataPropertyName = "PrefixeCategorieOctagri"
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        colPrefixeCategorieOctagri.DefaultCellStyle = DataGridViewCellStyle33
        colPrefixeCategorieOctagri.HeaderText = "Préfixe Octagri"
        colPrefixeCategorieOctagri.Name = "colPrefixeCategorieOctagri"
        colPrefixeCategorieOctagri.ReadOnly = True
        '
        'dBind_Categorie
        '
        dBind_Categorie.AllowNew = False
        dBind_Categorie.DataSource = GetType(Lordaren.Facturation.Objets.CategoriePrestation)
        '
        'Btn_ModifierCategorie
        '
        Btn_ModifierCategorie.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Btn_ModifierCategorie.Enabled = False
        Btn_ModifierCategorie.Location = New System.Drawing.Point(354, 175)
        Btn_ModifierCategorie.Name = "Btn_ModifierCategorie"
        Btn_ModifierCategorie.Size = New System.Drawing.Size(99, 26)
        Btn_ModifierCategorie.TabIndex = 6
        Btn_ModifierCategorie.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Btn_ModifierCategorie.Values.Image = CType(resources.GetObject("Btn_ModifierCategorie.Values.Image"), System.Drawing.Image)
        Btn_ModifierCategorie.Values.Text = "Modifier cat."
        '
        'txtIdCategorie
        '
        txtIdCategorie.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        txtIdCategorie.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        txtIdCategorie.DataBindings.Add(New System.Windows.Forms.Binding("Text", dBind_ModifCategorie, "IdCategorie", True))
        txtIdCategorie.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtIdCategorie.Location = New System.Drawing.Point(34, 147)
        txtIdCategorie.MaxLength = 5
        txtIdCategorie.Name = "txtIdCategorie"
        txtIdCategorie.ShowLabel = False
        txtIdCategorie.Size = New System.Drawing.Size(58, 22)
        txtIdCategorie.TabIndex = 2
        txtIdCategorie.TextBackColor = System.Drawing.Color.Empty
        '
        'Btn_SupprimerCategorie
        '
        Btn_SupprimerCategorie.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Btn_SupprimerCategorie.Enabled = False
        Btn_SupprimerCategorie.Location = New System.Drawing.Point(706, 175)
        Btn_SupprimerCategorie.Name = "Btn_SupprimerCategorie"
        Btn_SupprimerCategorie.Size = New System.Drawing.Size(108, 26)
        Btn_SupprimerCategorie.TabIndex = 7
        Btn_SupprimerCategorie.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Btn_SupprimerCategorie.Values.Image = CType(resources.GetObject("Btn_SupprimerCategorie.Values.Image"), System.Drawing.Image)
        Btn_SupprimerCategorie.Values.Text = "Supprimer cat."
        '
        'txtLibCategorie
        '
        txtLibCategorie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtLibCategorie.DataBindings.Add(New System.Windows.Forms.Binding("Text", dBind_ModifCategorie, "LibelleCategorie", True))
        txtLibCategorie.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtLibCategorie.Location = New System.Drawing.Point(120, 147)
        txtLibCategorie.MaxLength = 30
        txtLibCategorie.Name = "txtLibCategorie"
        txtLibCategorie.ShowLabel = False
        txtLibCategorie.Size = New System.Drawing.Size(515, 22)
        txtLibCategorie.TabIndex = 3
        txtLibCategorie.TextBackColor = System.Drawing.Color.Empty
        '
        'Btn_AjouterCategorie
        '
        Btn_AjouterCategorie.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Btn_AjouterCategorie.Enabled = False
        Btn_AjouterCategorie.Location = New System.Drawing.Point(6, 175)
        Btn_AjouterCategorie.Name = "Btn_AjouterCategorie"
        Btn_AjouterCategorie.Size = New System.Drawing.Size(97, 26)
        Btn_AjouterCategorie.TabIndex = 5
        Btn_AjouterCategorie.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Btn_AjouterCategorie.Values.Image = CType(resources.GetObject("Btn_AjouterCategorie.Values.Image"), System.Drawing.Image)
        Btn_AjouterCategorie.Values.Text = "Ajouter cat."
        '
        'KryptonGroup2
        '
        KryptonGroup2.Dock = System.Windows.Forms.DockStyle.Fill
        KryptonGroup2.Location = New System.Drawing.Point(0, 0)
        KryptonGroup2.Name = "KryptonGroup2"
        '
        'KryptonGroup2.Panel
        '
        KryptonGroup2.Panel.Controls.Add(cmbGroupe)
        KryptonGroup2.Panel.Controls.Add(cmbTypeSpecial)
        KryptonGroup2.Panel.Controls.Add(txtCode)
        KryptonGroup2.Panel.Controls.Add(txtLibelleForPrint)
        KryptonGroup2.Panel.Controls.Add(lblIdPrest)
        KryptonGroup2.Panel.Controls.Add(DtPick_DtFinValidite)
        KryptonGroup2.Panel.Controls.Add(DtPick_DtDebValidite)
        KryptonGroup2.Panel.Controls.Add(KryptonLabel2)
        KryptonGroup2.Panel.Controls.Add(dGrid_Prestation)
        KryptonGroup2.Panel.Controls.Add(Btn_NewPrest)
        KryptonGroup2.Panel.Controls.Add(txtLibelle)
        KryptonGroup2.Panel.Controls.Add(Btn_EffacerPrest)
        KryptonGroup2.Panel.Controls.Add(txtTauxRemise)
        KryptonGroup2.Panel.Controls.Add(Btn_ModifierPrest)
        KryptonGroup2.Panel.Controls.Add(Btn_SupprimerPrest)
        KryptonGroup2.Panel.Controls.Add(Btn_AjouterPrest)
        KryptonGroup2.Size = New System.Drawing.Size(838, 299)
        KryptonGroup2.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        KryptonGroup2.StateCommon.Border.Rounding = 7.0!
        KryptonGroup2.TabIndex = 0
        '
        'cmbGroupe
        '
        cmbGroupe.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        cmbGroupe.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Default
        cmbGroupe.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", dBind_ModifPrestation, "Groupe", True))
        cmbGroupe.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmbGroupe.Location = New System.Drawing.Point(333, 232)
        cmbGroupe.Name = "cmbGroupe"
        cmbGroupe.Size = New System.Drawing.Size(302, 22)
        cmbGroupe.TabIndex = 10
        cmbGroupe.Titre = "Groupe"
        '
        'cmbTypeSpecial
        '
        cmbTypeSpecial.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        cmbTypeSpecial.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Default
        cmbTypeSpecial.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", dBind_ModifPrestation, "TypeSpecial", True))
        cmbTypeSpecial.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmbTypeSpecial.Location = New System.Drawing.Point(11, 232)
        cmbTypeSpecial.Name = "cmbTypeSpecial"
        cmbTypeSpecial.Size = New System.Drawing.Size(316, 22)
        cmbTypeSpecial.TabIndex = 9
        cmbTypeSpecial.Titre = "Type Spécial"
        '
        'txtCode
        '
        txtCode.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        txtCode.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Default
        txtCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        txtCode.DataBindings.Add(New System.Windows.Forms.Binding("Text", dBind_ModifPrestation, "CodePrestation", True))
        txtCode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtCode.LabelText = "Code"
        txtCode.Location = New System.Drawing.Point(11, 179)
        txtCode.MaxLength = 10
        txtCode.Name = "txtCode"
        txtCode.Size = New System.Drawing.Size(137, 22)
        txtCode.TabIndex = 2
        txtCode.TextBackColor = System.Drawing.Color.Empty
        '
        'txtLibelleForPrint
        '
        txtLibelleForPrint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtLibelleForPrint.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Default
        txtLibelleForPrint.DataBindings.Add(New System.Windows.Forms.Binding("Text", dBind_ModifPrestation, "LibellePrestationForPrint", True))
        txtLibelleForPrint.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtLibelleForPrint.LabelText = "Libellé (pour impression)"
        txtLibelleForPrint.Location = New System.Drawing.Point(262, 206)
        txtLibelleForPrint.MaxLength = 100
        txtLibelleForPrint.Name = "txtLibelleForPrint"
        txtLibelleForPrint.Size = New System.Drawing.Size(559, 22)
        txtLibelleForPrint.TabIndex = 8
        txtLibelleForPrint.TextBackColor = System.Drawing.Color.Empty
        '
        'lblIdPrest
        '
        lblIdPrest.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        lblIdPrest.Location = New System.Drawing.Point(765, 180)
        lblIdPrest.Name = "lblIdPrest"
        lblIdPrest.Size = New System.Drawing.Size(46, 20)
        lblIdPrest.TabIndex = 5
        lblIdPrest.Values.Text = "ID : {0}"
        '
        'DtPick_DtFinValidite
        '
        DtPick_DtFinValidite.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        DtPick_DtFinValidite.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Default
        DtPick_DtFinValidite.DataBindings.Add(New System.Windows.Forms.Binding("Value", dBind_ModifPrestation, "DateFinValidite", True))
        DtPick_DtFinValidite.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DtPick_DtFinValidite.LabelText = "au"
        DtPick_DtFinValidite.Location = New System.Drawing.Point(154, 206)
        DtPick_DtFinValidite.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        DtPick_DtFinValidite.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        DtPick_DtFinValidite.Name = "DtPick_DtFinValidite"
        DtPick_DtFinValidite.Size = New System.Drawing.Size(102, 21)
        DtPick_DtFinValidite.TabIndex = 7
        '
        'DtPick_DtDebValidite
        '
        DtPick_DtDebValidite.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        DtPick_DtDebValidite.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Default
        DtPick_DtDebValidite.DataBindings.Add(New System.Windows.Forms.Binding("Value", dBind_ModifPrestation, "DateDebutValidite", True))
        DtPick_DtDebValidite.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DtPick_DtDebValidite.LabelText = "Valide du"
        DtPick_DtDebValidite.Location = New System.Drawing.Point(11, 206)
        DtPick_DtDebValidite.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        DtPick_DtDebValidite.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        DtPick_DtDebValidite.Name = "DtPick_DtDebValidite"
        DtPick_DtDebValidite.Size = New System.Drawing.Size(137, 21)
        DtPick_DtDebValidite.TabIndex = 6
        '
        'KryptonLabel2
        '
        KryptonLabel2.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        KryptonLabel2.Location = New System.Drawing.Point(3, 3)
        KryptonLabel2.Name = "KryptonLabel2"
        KryptonLabel2.Size = New System.Drawing.Size(190, 29)
        KryptonLabel2.TabIndex = 0
        KryptonLabel2.Values.Text = "Liste des prestations"
        '
        'ParamPrestation
        '
        AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        ClientSize = New System.Drawing.Size(856, 640)
        Controls.Add(TableLayoutPanel1)
        Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        MinimumSize = New System.Drawing.Size(768, 576)
        Name = "ParamPrestation"
        ShowStatusStrip = True
        SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Text = "Facturation - Paramètres - Prestations"
        Controls.SetChildIndex(TableLayoutPanel1, 0)
        CType(dGrid_Prestation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(dBind_Prestation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(txtTauxRemise, System.ComponentModel.ISupportInitialize).EndInit()
        CType(dBind_ModifPrestation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(txtLibelle, System.ComponentModel.ISupportInitialize).EndInit()
        TableLayoutPanel1.ResumeLayout(False)
        CType(KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        KryptonGroup1.Panel.ResumeLayout(False)
        KryptonGroup1.Panel.PerformLayout()
        CType(KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ctlOrg_Organisme, System.ComponentModel.ISupportInitialize).EndInit()
        CType(KryptonSplitContainer1.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        KryptonSplitContainer1.Panel1.ResumeLayout(False)
        CType(KryptonSplitContainer1.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        KryptonSplitContainer1.Panel2.ResumeLayout(False)
        CType(KryptonSplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(KryptonGroup3.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        KryptonGroup3.Panel.ResumeLayout(False)
        KryptonGroup3.Panel.PerformLayout()
        CType(KryptonGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(txtPrefixeCategorieOctagri, System.ComponentModel.ISupportInitialize).EndInit()
        CType(dBind_ModifCategorie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(picInfoFicher, System.ComponentModel.ISupportInitialize).EndInit()
        CType(dGrid_CategorieArticle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(dBind_Categorie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(txtIdCategorie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(txtLibCategorie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        KryptonGroup2.Panel.ResumeLayout(False)
        KryptonGroup2.Panel.PerformLayout()
        CType(KryptonGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(cmbGroupe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(cmbTypeSpecial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(txtCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(txtLibelleForPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DtPick_DtFinValidite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DtPick_DtDebValidite, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()

    End Sub

    Private WithEvents dBind_Prestation As System.Windows.Forms.BindingSource

#Region "Propriétés du DataGrid"
    Private WithEvents Annee As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Type As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Montant As System.Windows.Forms.DataGridViewTextBoxColumn

    Private WithEvents FactureHTDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents FactureTTCDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents FactureTVADataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents LibelleCourtStatutDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents LibelleTypeFactureDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents LibelleLongStatutDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region

    Private WithEvents dBind_Categorie As System.Windows.Forms.BindingSource
    Private WithEvents IDTypeArticleDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents CodeReferenceDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents CategorieDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents dGrid_Prestation As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
    Private WithEvents txtLibelle As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents txtTauxRemise As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents Btn_NewPrest As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_EffacerPrest As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_ModifierPrest As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_SupprimerPrest As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_AjouterPrest As Krypton.Toolkit.KryptonButton
    Private WithEvents dBind_ModifCategorie As System.Windows.Forms.BindingSource
    Private WithEvents dBind_ModifPrestation As System.Windows.Forms.BindingSource
    Private WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents KryptonGroup1 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel1 As Krypton.Toolkit.KryptonLabel
    Private WithEvents KryptonGroup2 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel2 As Krypton.Toolkit.KryptonLabel
    Private WithEvents ctlOrg_Organisme As Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector
    Private WithEvents KryptonSplitContainer1 As Krypton.Toolkit.KryptonSplitContainer
    Private WithEvents DtPick_DtDebValidite As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents DtPick_DtFinValidite As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents lblIdPrest As Krypton.Toolkit.KryptonLabel
    Private WithEvents KryptonGroup3 As Krypton.Toolkit.KryptonGroup
    Private WithEvents Btn_NewCategorie As Krypton.Toolkit.KryptonButton
    Private WithEvents KryptonLabel3 As Krypton.Toolkit.KryptonLabel
    Private WithEvents Btn_EffacerCategorie As Krypton.Toolkit.KryptonButton
    Private WithEvents dGrid_CategorieArticle As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Private WithEvents Btn_ModifierCategorie As Krypton.Toolkit.KryptonButton
    Private WithEvents txtIdCategorie As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents Btn_SupprimerCategorie As Krypton.Toolkit.KryptonButton
    Private WithEvents txtLibCategorie As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents Btn_AjouterCategorie As Krypton.Toolkit.KryptonButton
    Private WithEvents txtLibelleForPrint As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents txtCode As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents cmbTypeSpecial As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Private WithEvents picInfoFicher As PictureBox
    Private WithEvents ckEstTypeSpecial As Krypton.Toolkit.KryptonCheckBox
    Private WithEvents txtPrefixeCategorieOctagri As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Friend WithEvents Col_IDCategorie As DataGridViewTextBoxColumn
    Friend WithEvents Col_LibCategorie As DataGridViewTextBoxColumn
    Friend WithEvents Col_EstTypeSpecial As DataGridViewCheckBoxColumn
    Friend WithEvents colPrefixeCategorieOctagri As DataGridViewTextBoxColumn
    Private WithEvents cmbGroupe As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Friend WithEvents Col_CodePrestation As DataGridViewTextBoxColumn
    Friend WithEvents Col_Libelle As DataGridViewTextBoxColumn
    Friend WithEvents Col_TauxTVA As DataGridViewTextBoxColumn
    Friend WithEvents TypeSpecial As DataGridViewTextBoxColumn
    Friend WithEvents Col_DtDebValidite As DataGridViewTextBoxColumn
    Friend WithEvents Col_DtFinValidite As DataGridViewTextBoxColumn
    Friend WithEvents LibellePrestationForPrint As DataGridViewTextBoxColumn
    Friend WithEvents colGroupe As DataGridViewTextBoxColumn
End Class
End Namespace
