#Region " IMPORTS "

Imports System.Windows.Forms
Imports Lordaren.Winforms.KryptonToolkit.Controls
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports GallaTor.Winforms.KryptonToolkit.Forms

#End Region


Namespace Forms.Commandes

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class ExtractCommandes

    Inherits BaseForm

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'REM : Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REM : Remarque : la procédure suivante est requise par le Concepteur Windows Form
    'REM : Elle peut être modifiée à l'aide du Concepteur Windows Form.
    'REM : Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExtractCommandes))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Pan_CategorieEleveur = New System.Windows.Forms.Panel
        Me.Ck_ElevCPV = New Krypton.Toolkit.KryptonCheckBox
        Me.Ck_ElevCPL = New Krypton.Toolkit.KryptonCheckBox
        Me.Ck_ElevHCP = New Krypton.Toolkit.KryptonCheckBox
        Me.Ck_ElevCPLV = New Krypton.Toolkit.KryptonCheckBox
        Me.Lbl_CatElev = New Krypton.Toolkit.KryptonLabel
        Me.Btn_Rechercher = New Krypton.Toolkit.KryptonButton
        Me.Txt_Prestation = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Me.Txt_MaxElev = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Me.Lbl_MaxElev2 = New Krypton.Toolkit.KryptonLabel
        Me.Btn_Fermer = New Krypton.Toolkit.KryptonButton
        Me.dGrid_CommandesAFaire = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
        Me.dBindData = New System.Windows.Forms.BindingSource(Me.components)
        Me.Btn_CreerCde = New Krypton.Toolkit.KryptonButton
        Me.KryptonGroup1 = New Krypton.Toolkit.KryptonGroup
        Me.split = New Krypton.Toolkit.KryptonSplitContainer
        Me.DataGridView1 = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ErrorMessage = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dBindErrors = New System.Windows.Forms.BindingSource(Me.components)
        Me.KryptonLabel2 = New Krypton.Toolkit.KryptonLabel
        Me.MultiSel_Liste = New GallaTor.Winforms.KryptonToolkit.Controls.MultiSelect
        Me.KryptonGroup2 = New Krypton.Toolkit.KryptonGroup
        Me.ctlDepartement = New Lordaren.Winforms.KryptonToolkit.Controls.DepartementSelector
        Me.ctlPeriode = New Lordaren.Facturation.Winforms.KryptonToolkit.Controls.PeriodeSelector
        Me.ctlOrganisme = New Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector
        Me.ctlAnnee = New GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector
        Me.KryptonLabel1 = New Krypton.Toolkit.KryptonLabel
        Me.Pan_CategorieEleveur.SuspendLayout()
        CType(Me.Txt_Prestation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Txt_MaxElev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dGrid_CommandesAFaire, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBindData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        CType(Me.split, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.split.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.split.Panel1.SuspendLayout()
        CType(Me.split.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.split.Panel2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBindErrors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MultiSel_Liste, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup2.Panel.SuspendLayout()
        CType(Me.ctlDepartement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctlPeriode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctlOrganisme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctlAnnee, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Pan_CategorieEleveur
        '
        Me.Pan_CategorieEleveur.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pan_CategorieEleveur.BackColor = System.Drawing.Color.Transparent
        Me.Pan_CategorieEleveur.Controls.Add(Me.Ck_ElevCPV)
        Me.Pan_CategorieEleveur.Controls.Add(Me.Ck_ElevCPL)
        Me.Pan_CategorieEleveur.Controls.Add(Me.Ck_ElevHCP)
        Me.Pan_CategorieEleveur.Controls.Add(Me.Ck_ElevCPLV)
        Me.Pan_CategorieEleveur.Controls.Add(Me.Lbl_CatElev)
        Me.Pan_CategorieEleveur.Location = New System.Drawing.Point(211, 62)
        Me.Pan_CategorieEleveur.Name = "Pan_CategorieEleveur"
        Me.Pan_CategorieEleveur.Size = New System.Drawing.Size(350, 24)
        Me.Pan_CategorieEleveur.TabIndex = 9
        '
        'Ck_ElevCPV
        '
        Me.Ck_ElevCPV.Checked = True
        Me.Ck_ElevCPV.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Ck_ElevCPV.LabelStyle = Krypton.Toolkit.LabelStyle.NormalControl
        Me.Ck_ElevCPV.Location = New System.Drawing.Point(233, 3)
        Me.Ck_ElevCPV.Name = "Ck_ElevCPV"
        Me.Ck_ElevCPV.Size = New System.Drawing.Size(46, 16)
        Me.Ck_ElevCPV.TabIndex = 3
        Me.Ck_ElevCPV.Values.Text = "CPV"
        '
        'Ck_ElevCPL
        '
        Me.Ck_ElevCPL.Checked = True
        Me.Ck_ElevCPL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Ck_ElevCPL.LabelStyle = Krypton.Toolkit.LabelStyle.NormalControl
        Me.Ck_ElevCPL.Location = New System.Drawing.Point(182, 3)
        Me.Ck_ElevCPL.Name = "Ck_ElevCPL"
        Me.Ck_ElevCPL.Size = New System.Drawing.Size(45, 16)
        Me.Ck_ElevCPL.TabIndex = 2
        Me.Ck_ElevCPL.Values.Text = "CPL"
        '
        'Ck_ElevHCP
        '
        Me.Ck_ElevHCP.Checked = True
        Me.Ck_ElevHCP.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Ck_ElevHCP.LabelStyle = Krypton.Toolkit.LabelStyle.NormalControl
        Me.Ck_ElevHCP.Location = New System.Drawing.Point(129, 3)
        Me.Ck_ElevHCP.Name = "Ck_ElevHCP"
        Me.Ck_ElevHCP.Size = New System.Drawing.Size(47, 16)
        Me.Ck_ElevHCP.TabIndex = 1
        Me.Ck_ElevHCP.Values.Text = "HCP"
        '
        'Ck_ElevCPLV
        '
        Me.Ck_ElevCPLV.Checked = True
        Me.Ck_ElevCPLV.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Ck_ElevCPLV.LabelStyle = Krypton.Toolkit.LabelStyle.NormalControl
        Me.Ck_ElevCPLV.Location = New System.Drawing.Point(285, 3)
        Me.Ck_ElevCPLV.Name = "Ck_ElevCPLV"
        Me.Ck_ElevCPLV.Size = New System.Drawing.Size(53, 16)
        Me.Ck_ElevCPLV.TabIndex = 4
        Me.Ck_ElevCPLV.Values.Text = "CPLV"
        '
        'Lbl_CatElev
        '
        Me.Lbl_CatElev.Location = New System.Drawing.Point(3, 3)
        Me.Lbl_CatElev.Name = "Lbl_CatElev"
        Me.Lbl_CatElev.Size = New System.Drawing.Size(120, 16)
        Me.Lbl_CatElev.TabIndex = 0
        Me.Lbl_CatElev.Values.Text = "Catégorie d'éleveurs :"
        '
        'Btn_Rechercher
        '
        Me.Btn_Rechercher.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Rechercher.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Rechercher.Location = New System.Drawing.Point(520, 90)
        Me.Btn_Rechercher.Name = "Btn_Rechercher"
        Me.Btn_Rechercher.Size = New System.Drawing.Size(222, 29)
        Me.Btn_Rechercher.StateCommon.Content.ShortText.MultiLineH = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Btn_Rechercher.TabIndex = 11
        Me.Btn_Rechercher.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Rechercher.Values.Image = CType(resources.GetObject("Btn_Rechercher.Values.Image"), System.Drawing.Image)
        Me.Btn_Rechercher.Values.Text = "RECHERCHER LES PRESTATIONS"
        '
        'Txt_Prestation
        '
        Me.Txt_Prestation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Prestation.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.ControlColor
        Me.Txt_Prestation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Prestation.LabelText = "Prestation"
        Me.Txt_Prestation.Location = New System.Drawing.Point(102, 33)
        Me.Txt_Prestation.MaxLength = 32767
        Me.Txt_Prestation.Name = "Txt_Prestation"
        Me.Txt_Prestation.ReadOnly = True
        Me.Txt_Prestation.Size = New System.Drawing.Size(364, 19)
        Me.Txt_Prestation.TabIndex = 3
        Me.Txt_Prestation.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Txt_Prestation.TextBackColor = System.Drawing.Color.Empty
        Me.Txt_Prestation.TextEnabled = False
        '
        'Txt_MaxElev
        '
        Me.Txt_MaxElev.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.ControlColor
        Me.Txt_MaxElev.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_MaxElev.LabelText = "Extraire au maximum"
        Me.Txt_MaxElev.Location = New System.Drawing.Point(7, 64)
        Me.Txt_MaxElev.MaxLength = 32767
        Me.Txt_MaxElev.Name = "Txt_MaxElev"
        Me.Txt_MaxElev.Size = New System.Drawing.Size(165, 19)
        Me.Txt_MaxElev.TabIndex = 7
        Me.Txt_MaxElev.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Txt_MaxElev.TextBackColor = System.Drawing.Color.Empty
        '
        'Lbl_MaxElev2
        '
        Me.Lbl_MaxElev2.Location = New System.Drawing.Point(173, 65)
        Me.Lbl_MaxElev2.Name = "Lbl_MaxElev2"
        Me.Lbl_MaxElev2.Size = New System.Drawing.Size(32, 16)
        Me.Lbl_MaxElev2.TabIndex = 8
        Me.Lbl_MaxElev2.Values.Text = "tiers"
        '
        'Btn_Fermer
        '
        Me.Btn_Fermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Fermer.Location = New System.Drawing.Point(688, 485)
        Me.Btn_Fermer.Name = "Btn_Fermer"
        Me.Btn_Fermer.Size = New System.Drawing.Size(70, 25)
        Me.Btn_Fermer.TabIndex = 2
        Me.Btn_Fermer.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), System.Drawing.Image)
        Me.Btn_Fermer.Values.Text = "Fermer"
        '
        'dGrid_CommandesAFaire
        '
        Me.dGrid_CommandesAFaire.AllowUserToAddRows = False
        Me.dGrid_CommandesAFaire.AllowUserToDeleteRows = False
        Me.dGrid_CommandesAFaire.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(198, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        Me.dGrid_CommandesAFaire.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dGrid_CommandesAFaire.AutoGenerateColumns = False
        Me.dGrid_CommandesAFaire.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dGrid_CommandesAFaire.DataSource = Me.dBindData
        Me.dGrid_CommandesAFaire.DisableContextMenu = False
        Me.dGrid_CommandesAFaire.DisableTopLeftMenu = False
        Me.dGrid_CommandesAFaire.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dGrid_CommandesAFaire.Location = New System.Drawing.Point(0, 0)
        Me.dGrid_CommandesAFaire.Name = "dGrid_CommandesAFaire"
        Me.dGrid_CommandesAFaire.RowHeadersWidth = 20
        Me.dGrid_CommandesAFaire.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dGrid_CommandesAFaire.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGrid_CommandesAFaire.Size = New System.Drawing.Size(734, 220)
        Me.dGrid_CommandesAFaire.TabIndex = 1
        '
        'Btn_CreerCde
        '
        Me.Btn_CreerCde.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_CreerCde.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_CreerCde.Location = New System.Drawing.Point(67, 485)
        Me.Btn_CreerCde.Name = "Btn_CreerCde"
        Me.Btn_CreerCde.Size = New System.Drawing.Size(191, 25)
        Me.Btn_CreerCde.TabIndex = 3
        Me.Btn_CreerCde.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_CreerCde.Values.Image = CType(resources.GetObject("Btn_CreerCde.Values.Image"), System.Drawing.Image)
        Me.Btn_CreerCde.Values.Text = "CREER LES PRESTATIONS"
        '
        'KryptonGroup1
        '
        Me.KryptonGroup1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonGroup1.Location = New System.Drawing.Point(1, 142)
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.split)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel2)
        Me.KryptonGroup1.Size = New System.Drawing.Size(757, 337)
        Me.KryptonGroup1.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonGroup1.StateCommon.Border.Rounding = 7.0!
        Me.KryptonGroup1.TabIndex = 1
        '
        'split
        '
        Me.split.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.split.Location = New System.Drawing.Point(8, 33)
        Me.split.Name = "split"
        Me.split.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'split.Panel1
        '
        Me.split.Panel1.Controls.Add(Me.dGrid_CommandesAFaire)
        Me.split.Panel1MinSize = 100
        '
        'split.Panel2
        '
        Me.split.Panel2.Controls.Add(Me.DataGridView1)
        Me.split.Panel2MinSize = 70
        Me.split.SeparatorStyle = Krypton.Toolkit.SeparatorStyle.HighProfile
        Me.split.Size = New System.Drawing.Size(734, 295)
        Me.split.SplitterDistance = 220
        Me.split.TabIndex = 4
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(198, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.White
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.ErrorMessage})
        Me.DataGridView1.DataSource = Me.dBindErrors
        Me.DataGridView1.DisableContextMenu = False
        Me.DataGridView1.DisableTopLeftMenu = False
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidth = 20
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(734, 70)
        Me.DataGridView1.TabIndex = 3
        '
        'Column1
        '
        Me.Column1.DataPropertyName = "LibelleErrorNumber"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column1.HeaderText = "N° Erreur"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 80
        '
        'ErrorMessage
        '
        Me.ErrorMessage.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ErrorMessage.DataPropertyName = "ErrorMessage"
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ErrorMessage.DefaultCellStyle = DataGridViewCellStyle7
        Me.ErrorMessage.HeaderText = "Message d'erreur"
        Me.ErrorMessage.Name = "ErrorMessage"
        Me.ErrorMessage.ReadOnly = True
        '
        'dBindErrors
        '
        Me.dBindErrors.DataSource = GetType(Lordaren.Facturation.Process.Extractions.ProcessError)
        '
        'KryptonLabel2
        '
        Me.KryptonLabel2.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        Me.KryptonLabel2.Location = New System.Drawing.Point(3, 3)
        Me.KryptonLabel2.Name = "KryptonLabel2"
        Me.KryptonLabel2.Size = New System.Drawing.Size(240, 24)
        Me.KryptonLabel2.TabIndex = 0
        Me.KryptonLabel2.Values.Text = "Liste des prestations à créer"
        '
        'MultiSel_Liste
        '
        Me.MultiSel_Liste.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MultiSel_Liste.Location = New System.Drawing.Point(11, 485)
        Me.MultiSel_Liste.Margin = New System.Windows.Forms.Padding(0)
        Me.MultiSel_Liste.MaximumSize = New System.Drawing.Size(50, 25)
        Me.MultiSel_Liste.MinimumSize = New System.Drawing.Size(50, 25)
        Me.MultiSel_Liste.Name = "MultiSel_Liste"
        Me.MultiSel_Liste.Size = New System.Drawing.Size(50, 25)
        Me.MultiSel_Liste.TabIndex = 2
        '
        'KryptonGroup2
        '
        Me.KryptonGroup2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonGroup2.Location = New System.Drawing.Point(1, 6)
        Me.KryptonGroup2.Name = "KryptonGroup2"
        '
        'KryptonGroup2.Panel
        '
        Me.KryptonGroup2.Panel.Controls.Add(Me.ctlDepartement)
        Me.KryptonGroup2.Panel.Controls.Add(Me.ctlPeriode)
        Me.KryptonGroup2.Panel.Controls.Add(Me.ctlOrganisme)
        Me.KryptonGroup2.Panel.Controls.Add(Me.ctlAnnee)
        Me.KryptonGroup2.Panel.Controls.Add(Me.KryptonLabel1)
        Me.KryptonGroup2.Panel.Controls.Add(Me.Btn_Rechercher)
        Me.KryptonGroup2.Panel.Controls.Add(Me.Pan_CategorieEleveur)
        Me.KryptonGroup2.Panel.Controls.Add(Me.Txt_Prestation)
        Me.KryptonGroup2.Panel.Controls.Add(Me.Lbl_MaxElev2)
        Me.KryptonGroup2.Panel.Controls.Add(Me.Txt_MaxElev)
        Me.KryptonGroup2.Size = New System.Drawing.Size(757, 130)
        Me.KryptonGroup2.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonGroup2.StateCommon.Border.Rounding = 7.0!
        Me.KryptonGroup2.TabIndex = 0
        '
        'ctlDepartement
        '
        Me.ctlDepartement.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlDepartement.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.ControlColor
        Me.ctlDepartement.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlDepartement.Location = New System.Drawing.Point(595, 33)
        Me.ctlDepartement.Name = "ctlDepartement"
        Me.ctlDepartement.Size = New System.Drawing.Size(147, 19)
        Me.ctlDepartement.TabIndex = 5
        Me.ctlDepartement.Titre = "Dept."
        '
        'ctlPeriode
        '
        Me.ctlPeriode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlPeriode.AutoSize = True
        Me.ctlPeriode.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.ControlColor
        Me.ctlPeriode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlPeriode.Location = New System.Drawing.Point(561, 64)
        Me.ctlPeriode.Name = "ctlPeriode"
        Me.ctlPeriode.Periode = Nothing
        Me.ctlPeriode.Size = New System.Drawing.Size(181, 19)
        Me.ctlPeriode.TabIndex = 10
        Me.ctlPeriode.TypePeriode = Lordaren.Facturation.Objets.TypePeriodeFacturation.Indefini
        '
        'ctlOrganisme
        '
        Me.ctlOrganisme.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.ControlColor
        Me.ctlOrganisme.Enabled = False
        Me.ctlOrganisme.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlOrganisme.LoadMode = Lordaren.Winforms.KryptonToolkit.Controls.CtlOrganismeLoadMode.Cooperative
        Me.ctlOrganisme.Location = New System.Drawing.Point(7, 33)
        Me.ctlOrganisme.Name = "ctlOrganisme"
        Me.ctlOrganisme.ShowLabel = False
        Me.ctlOrganisme.Size = New System.Drawing.Size(89, 19)
        Me.ctlOrganisme.TabIndex = 1
        '
        'ctlAnnee
        '
        Me.ctlAnnee.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlAnnee.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.ControlColor
        Me.ctlAnnee.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlAnnee.Location = New System.Drawing.Point(472, 33)
        Me.ctlAnnee.Name = "ctlAnnee"
        Me.ctlAnnee.Size = New System.Drawing.Size(119, 19)
        Me.ctlAnnee.TabIndex = 4
        Me.ctlAnnee.Titre = "Campagne"
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        Me.KryptonLabel1.Location = New System.Drawing.Point(3, 3)
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.Size = New System.Drawing.Size(187, 24)
        Me.KryptonLabel1.TabIndex = 0
        Me.KryptonLabel1.Values.Text = "Paramètres généraux"
        '
        'ExtractCommandes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(758, 535)
        Me.Controls.Add(Me.KryptonGroup2)
        Me.Controls.Add(Me.MultiSel_Liste)
        Me.Controls.Add(Me.Btn_CreerCde)
        Me.Controls.Add(Me.KryptonGroup1)
        Me.Controls.Add(Me.Btn_Fermer)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(766, 569)
        Me.Name = "ExtractCommandes"
        Me.ShowStatusStrip = True
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Commandes - Extraction "
        Me.Controls.SetChildIndex(Me.Btn_Fermer, 0)
        Me.Controls.SetChildIndex(Me.KryptonGroup1, 0)
        Me.Controls.SetChildIndex(Me.Btn_CreerCde, 0)
        Me.Controls.SetChildIndex(Me.MultiSel_Liste, 0)
        Me.Controls.SetChildIndex(Me.KryptonGroup2, 0)
        Me.Pan_CategorieEleveur.ResumeLayout(False)
        Me.Pan_CategorieEleveur.PerformLayout()
        CType(Me.Txt_Prestation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Txt_MaxElev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dGrid_CommandesAFaire, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBindData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        Me.KryptonGroup1.Panel.PerformLayout()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.split.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.split.Panel1.ResumeLayout(False)
        CType(Me.split.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.split.Panel2.ResumeLayout(False)
        CType(Me.split, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBindErrors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MultiSel_Liste, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup2.Panel.ResumeLayout(False)
        Me.KryptonGroup2.Panel.PerformLayout()
        CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlDepartement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlPeriode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlOrganisme, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlAnnee, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents Txt_MaxElev As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents Lbl_MaxElev2 As Krypton.Toolkit.KryptonLabel
    Private WithEvents Lbl_CatElev As Krypton.Toolkit.KryptonLabel
    Private WithEvents Ck_ElevCPLV As Krypton.Toolkit.KryptonCheckBox
    Private WithEvents Ck_ElevCPV As Krypton.Toolkit.KryptonCheckBox
    Private WithEvents Ck_ElevCPL As Krypton.Toolkit.KryptonCheckBox
    Private WithEvents Ck_ElevHCP As Krypton.Toolkit.KryptonCheckBox
    Private WithEvents dGrid_CommandesAFaire As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
    Private WithEvents DtEditLivreBovinDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents NbBovinsDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents dBindData As System.Windows.Forms.BindingSource
    Private WithEvents Btn_CreerCde As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Rechercher As Krypton.Toolkit.KryptonButton
    Private WithEvents Txt_Prestation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents Pan_CategorieEleveur As System.Windows.Forms.Panel
    Private WithEvents KryptonGroup1 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonGroup2 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel1 As Krypton.Toolkit.KryptonLabel
    Private WithEvents KryptonLabel2 As Krypton.Toolkit.KryptonLabel
    Private WithEvents MultiSel_Liste As GallaTor.Winforms.KryptonToolkit.Controls.MultiSelect
    Private WithEvents ctlAnnee As GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector
    Private WithEvents ctlOrganisme As Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector
    Private WithEvents ctlPeriode As Lordaren.Facturation.Winforms.KryptonToolkit.Controls.PeriodeSelector
    Private WithEvents ctlDepartement As Lordaren.Winforms.KryptonToolkit.Controls.DepartementSelector
    Private WithEvents DataGridView1 As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Private WithEvents dBindErrors As System.Windows.Forms.BindingSource
    Private WithEvents split As Krypton.Toolkit.KryptonSplitContainer
    Private WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents ErrorMessage As System.Windows.Forms.DataGridViewTextBoxColumn

#End Region

End Class

End Namespace
