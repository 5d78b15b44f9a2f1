Namespace Forms.CompteTiers
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("WinformsDesigner", "1.0.0.0")> _
Partial NotInheritable Class FactTiers
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le concepteur Windows Form
    'Elle peut être modifiée à l'aide du concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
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
        Dim DataGridViewCellStyle11 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(FactTiers))
        Me.Tbl_EtatCompte = New TableLayoutPanel()
        Me.Lbl_Tbl_Row_Att_Somme = New Krypton.Toolkit.KryptonLabel()
        Me.dBindEtatCompte = New BindingSource(Me.components)
        Me.Lbl_Tbl_Col_NbFact = New Krypton.Toolkit.KryptonLabel()
        Me.Lbl_Tbl_Col_Somme = New Krypton.Toolkit.KryptonLabel()
        Me.Lbl_Tbl_Row_Attente = New Krypton.Toolkit.KryptonLabel()
        Me.Lbl_Tbl_Row_Att_NbFact = New Krypton.Toolkit.KryptonLabel()
        Me.Lbl_Tbl_Row_Paye_Somme = New Krypton.Toolkit.KryptonLabel()
        Me.Lbl_Tbl_Row_Paye = New Krypton.Toolkit.KryptonLabel()
        Me.Lbl_Tbl_Row_Impaye = New Krypton.Toolkit.KryptonLabel()
        Me.Lbl_Tbl_Row_Annule = New Krypton.Toolkit.KryptonLabel()
        Me.Lbl_Tbl_Row_Paye_NbFact = New Krypton.Toolkit.KryptonLabel()
        Me.Lbl_Tbl_Row_Impaye_NbFact = New Krypton.Toolkit.KryptonLabel()
        Me.Lbl_Tbl_Row_Impaye_Somme = New Krypton.Toolkit.KryptonLabel()
        Me.Lbl_Tbl_Row_Annule_Somme = New Krypton.Toolkit.KryptonLabel()
        Me.Lbl_Tbl_Row_Annule_NbFact = New Krypton.Toolkit.KryptonLabel()
        Me.lblCoordCheptelSelect = New Krypton.Toolkit.KryptonWrapLabel()
        Me.dBindTiers = New BindingSource(Me.components)
        Me.dGrid_Factures = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
        Me.Col_LibOrganismeNomCourt = New DataGridViewTextBoxColumn()
        Me.Col_TypeFacture = New DataGridViewTextBoxColumn()
        Me.Col_NumOrdre = New DataGridViewTextBoxColumn()
        Me.Col_Annee = New DataGridViewTextBoxColumn()
        Me.Col_LibTypePrestation = New DataGridViewTextBoxColumn()
        Me.Col_LibStatutCourt = New DataGridViewTextBoxColumn()
        Me.Col_TotalTTC = New DataGridViewTextBoxColumn()
        Me.Col_TotalPaye = New DataGridViewTextBoxColumn()
        Me.Col_ResteAPayer = New DataGridViewTextBoxColumn()
        Me.Col_Annule = New DataGridViewCheckBoxColumn()
        Me.Col_NumTitre = New DataGridViewTextBoxColumn()
        Me.Col_DtTitre = New DataGridViewTextBoxColumn()
        Me.col_LibelleAnneeMoisCL = New DataGridViewTextBoxColumn()
        Me.dBindFactures = New BindingSource(Me.components)
        Me.Annee = New DataGridViewTextBoxColumn()
        Me.Type = New DataGridViewTextBoxColumn()
        Me.Montant = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New DataGridViewTextBoxColumn()
        Me.grpInfoTiers = New Krypton.Toolkit.KryptonGroup()
        Me.lblCheptelFlague = New Krypton.Toolkit.KryptonLabel()
        Me.PictureBox1 = New PictureBox()
        Me.grpCoordTiers = New Krypton.Toolkit.KryptonGroup()
        Me.lblCodeOctagri = New Krypton.Toolkit.KryptonLinkLabel()
        Me.lblNumTiers = New Krypton.Toolkit.KryptonLabel()
        Me.Lbl_TitSelectTiers = New Krypton.Toolkit.KryptonLabel()
        Me.ctlFindTiers = New Facturation.Winforms.KryptonToolkit.Controls.CtlFindFactTiers()
        Me.grpListeFactures = New Krypton.Toolkit.KryptonGroup()
        Me.grpMajEtatRestes = New GallaTor.Winforms.KryptonToolkit.Controls.GroupBoxPanel()
        Me.txtDtDernMajRestes = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Me.txtUserMajRestes = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Me.Lbl_TitListeFactures = New Krypton.Toolkit.KryptonLabel()
        Me.Btn_Fermer = New Krypton.Toolkit.KryptonButton()
        Me.grpEtatCompte = New Krypton.Toolkit.KryptonGroup()
        Me.ctlOrganisme = New Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector()
        Me.KryptonLabel1 = New Krypton.Toolkit.KryptonLabel()
        Me.btnPrintListeFactImpaye = New Krypton.Toolkit.KryptonButton()
        Me.btnPrintListeFactImpayeFlagPasseports = New Krypton.Toolkit.KryptonButton()
        Me.btnLinkCdeOctagri = New Krypton.Toolkit.KryptonButton()
        Me.Tbl_EtatCompte.SuspendLayout()
        CType(Me.dBindEtatCompte, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBindTiers, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dGrid_Factures, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBindFactures, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpInfoTiers, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpInfoTiers.Panel, ComponentModel.ISupportInitialize).BeginInit()
        Me.grpInfoTiers.Panel.SuspendLayout()
        CType(Me.PictureBox1, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpCoordTiers, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpCoordTiers.Panel, ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCoordTiers.Panel.SuspendLayout()
        CType(Me.ctlFindTiers, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpListeFactures, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpListeFactures.Panel, ComponentModel.ISupportInitialize).BeginInit()
        Me.grpListeFactures.Panel.SuspendLayout()
        CType(Me.grpMajEtatRestes, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpMajEtatRestes.Panel, ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMajEtatRestes.Panel.SuspendLayout()
        CType(Me.txtDtDernMajRestes, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUserMajRestes, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpEtatCompte, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpEtatCompte.Panel, ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEtatCompte.Panel.SuspendLayout()
        CType(Me.ctlOrganisme, ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Tbl_EtatCompte
        '
        Me.Tbl_EtatCompte.BackColor = Color.Transparent
        Me.Tbl_EtatCompte.CellBorderStyle = TableLayoutPanelCellBorderStyle.[Single]
        Me.Tbl_EtatCompte.ColumnCount = 3
        Me.Tbl_EtatCompte.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 50.0!))
        Me.Tbl_EtatCompte.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 43.0!))
        Me.Tbl_EtatCompte.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 57.0!))
        Me.Tbl_EtatCompte.Controls.Add(Me.Lbl_Tbl_Row_Att_Somme, 2, 1)
        Me.Tbl_EtatCompte.Controls.Add(Me.Lbl_Tbl_Col_NbFact, 1, 0)
        Me.Tbl_EtatCompte.Controls.Add(Me.Lbl_Tbl_Col_Somme, 2, 0)
        Me.Tbl_EtatCompte.Controls.Add(Me.Lbl_Tbl_Row_Attente, 0, 1)
        Me.Tbl_EtatCompte.Controls.Add(Me.Lbl_Tbl_Row_Att_NbFact, 1, 1)
        Me.Tbl_EtatCompte.Controls.Add(Me.Lbl_Tbl_Row_Paye_Somme, 2, 2)
        Me.Tbl_EtatCompte.Controls.Add(Me.Lbl_Tbl_Row_Paye, 0, 2)
        Me.Tbl_EtatCompte.Controls.Add(Me.Lbl_Tbl_Row_Impaye, 0, 3)
        Me.Tbl_EtatCompte.Controls.Add(Me.Lbl_Tbl_Row_Annule, 0, 4)
        Me.Tbl_EtatCompte.Controls.Add(Me.Lbl_Tbl_Row_Paye_NbFact, 1, 2)
        Me.Tbl_EtatCompte.Controls.Add(Me.Lbl_Tbl_Row_Impaye_NbFact, 1, 3)
        Me.Tbl_EtatCompte.Controls.Add(Me.Lbl_Tbl_Row_Impaye_Somme, 2, 3)
        Me.Tbl_EtatCompte.Controls.Add(Me.Lbl_Tbl_Row_Annule_Somme, 2, 4)
        Me.Tbl_EtatCompte.Controls.Add(Me.Lbl_Tbl_Row_Annule_NbFact, 1, 4)
        Me.Tbl_EtatCompte.Location = New Point(5, 47)
        Me.Tbl_EtatCompte.Name = "Tbl_EtatCompte"
        Me.Tbl_EtatCompte.RowCount = 5
        Me.Tbl_EtatCompte.RowStyles.Add(New RowStyle(SizeType.Percent, 20.0!))
        Me.Tbl_EtatCompte.RowStyles.Add(New RowStyle(SizeType.Percent, 20.0!))
        Me.Tbl_EtatCompte.RowStyles.Add(New RowStyle(SizeType.Percent, 20.0!))
        Me.Tbl_EtatCompte.RowStyles.Add(New RowStyle(SizeType.Percent, 20.0!))
        Me.Tbl_EtatCompte.RowStyles.Add(New RowStyle(SizeType.Percent, 20.0!))
        Me.Tbl_EtatCompte.Size = New Size(186, 102)
        Me.Tbl_EtatCompte.TabIndex = 2
        '
        'Lbl_Tbl_Row_Att_Somme
        '
        Me.Lbl_Tbl_Row_Att_Somme.BackColor = Color.Gainsboro
        Me.Lbl_Tbl_Row_Att_Somme.DataBindings.Add(New Binding("Text", Me.dBindEtatCompte, "SommeAttente", True, DataSourceUpdateMode.OnPropertyChanged, Nothing, "C2"))
        Me.Lbl_Tbl_Row_Att_Somme.Dock = DockStyle.Fill
        Me.Lbl_Tbl_Row_Att_Somme.Location = New Point(109, 21)
        Me.Lbl_Tbl_Row_Att_Somme.Margin = New Padding(0)
        Me.Lbl_Tbl_Row_Att_Somme.Name = "Lbl_Tbl_Row_Att_Somme"
        Me.Lbl_Tbl_Row_Att_Somme.Size = New Size(76, 19)
        Me.Lbl_Tbl_Row_Att_Somme.StateCommon.ShortText.Color1 = Color.Gray
        Me.Lbl_Tbl_Row_Att_Somme.StateCommon.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Att_Somme.StateCommon.ShortText.TextV = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Att_Somme.TabIndex = 6
        Me.Lbl_Tbl_Row_Att_Somme.Values.Text = "9 999,99 €"
        '
        'dBindEtatCompte
        '
        Me.dBindEtatCompte.DataSource = GetType(Objets.EtatCompteEleveur)
        '
        'Lbl_Tbl_Col_NbFact
        '
        Me.Lbl_Tbl_Col_NbFact.BackColor = Color.Silver
        Me.Lbl_Tbl_Col_NbFact.Dock = DockStyle.Fill
        Me.Lbl_Tbl_Col_NbFact.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Tbl_Col_NbFact.Location = New Point(52, 1)
        Me.Lbl_Tbl_Col_NbFact.Margin = New Padding(0)
        Me.Lbl_Tbl_Col_NbFact.Name = "Lbl_Tbl_Col_NbFact"
        Me.Lbl_Tbl_Col_NbFact.Size = New Size(56, 19)
        Me.Lbl_Tbl_Col_NbFact.StateCommon.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Col_NbFact.StateCommon.ShortText.TextV = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Col_NbFact.TabIndex = 0
        Me.Lbl_Tbl_Col_NbFact.Values.Text = "Nb. Fac."
        '
        'Lbl_Tbl_Col_Somme
        '
        Me.Lbl_Tbl_Col_Somme.BackColor = Color.Silver
        Me.Lbl_Tbl_Col_Somme.Dock = DockStyle.Fill
        Me.Lbl_Tbl_Col_Somme.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Tbl_Col_Somme.Location = New Point(109, 1)
        Me.Lbl_Tbl_Col_Somme.Margin = New Padding(0)
        Me.Lbl_Tbl_Col_Somme.Name = "Lbl_Tbl_Col_Somme"
        Me.Lbl_Tbl_Col_Somme.Size = New Size(76, 19)
        Me.Lbl_Tbl_Col_Somme.StateCommon.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Col_Somme.StateCommon.ShortText.TextV = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Col_Somme.TabIndex = 1
        Me.Lbl_Tbl_Col_Somme.Values.Text = "Somme"
        '
        'Lbl_Tbl_Row_Attente
        '
        Me.Lbl_Tbl_Row_Attente.BackColor = Color.Silver
        Me.Lbl_Tbl_Row_Attente.Dock = DockStyle.Fill
        Me.Lbl_Tbl_Row_Attente.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Tbl_Row_Attente.Location = New Point(1, 21)
        Me.Lbl_Tbl_Row_Attente.Margin = New Padding(0)
        Me.Lbl_Tbl_Row_Attente.Name = "Lbl_Tbl_Row_Attente"
        Me.Lbl_Tbl_Row_Attente.Size = New Size(50, 19)
        Me.Lbl_Tbl_Row_Attente.StateCommon.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Attente.StateCommon.ShortText.TextV = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Attente.TabIndex = 4
        Me.Lbl_Tbl_Row_Attente.Values.Text = "Att."
        '
        'Lbl_Tbl_Row_Att_NbFact
        '
        Me.Lbl_Tbl_Row_Att_NbFact.BackColor = Color.Gainsboro
        Me.Lbl_Tbl_Row_Att_NbFact.DataBindings.Add(New Binding("Text", Me.dBindEtatCompte, "NombreFactureAttente", True, DataSourceUpdateMode.OnPropertyChanged))
        Me.Lbl_Tbl_Row_Att_NbFact.Dock = DockStyle.Fill
        Me.Lbl_Tbl_Row_Att_NbFact.Location = New Point(52, 21)
        Me.Lbl_Tbl_Row_Att_NbFact.Margin = New Padding(0)
        Me.Lbl_Tbl_Row_Att_NbFact.Name = "Lbl_Tbl_Row_Att_NbFact"
        Me.Lbl_Tbl_Row_Att_NbFact.Size = New Size(56, 19)
        Me.Lbl_Tbl_Row_Att_NbFact.StateCommon.ShortText.Color1 = Color.Gray
        Me.Lbl_Tbl_Row_Att_NbFact.StateCommon.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Att_NbFact.StateCommon.ShortText.TextV = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Att_NbFact.TabIndex = 5
        Me.Lbl_Tbl_Row_Att_NbFact.Values.Text = "999"
        '
        'Lbl_Tbl_Row_Paye_Somme
        '
        Me.Lbl_Tbl_Row_Paye_Somme.BackColor = Color.PaleGreen
        Me.Lbl_Tbl_Row_Paye_Somme.DataBindings.Add(New Binding("Text", Me.dBindEtatCompte, "SommePaye", True, DataSourceUpdateMode.OnPropertyChanged, Nothing, "C2"))
        Me.Lbl_Tbl_Row_Paye_Somme.Dock = DockStyle.Fill
        Me.Lbl_Tbl_Row_Paye_Somme.ForeColor = Color.DarkGreen
        Me.Lbl_Tbl_Row_Paye_Somme.Location = New Point(109, 41)
        Me.Lbl_Tbl_Row_Paye_Somme.Margin = New Padding(0)
        Me.Lbl_Tbl_Row_Paye_Somme.Name = "Lbl_Tbl_Row_Paye_Somme"
        Me.Lbl_Tbl_Row_Paye_Somme.Size = New Size(76, 19)
        Me.Lbl_Tbl_Row_Paye_Somme.StateCommon.ShortText.Color1 = Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Lbl_Tbl_Row_Paye_Somme.StateCommon.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Paye_Somme.StateCommon.ShortText.TextV = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Paye_Somme.TabIndex = 7
        Me.Lbl_Tbl_Row_Paye_Somme.Values.Text = "9 999,99 €"
        '
        'Lbl_Tbl_Row_Paye
        '
        Me.Lbl_Tbl_Row_Paye.BackColor = Color.Silver
        Me.Lbl_Tbl_Row_Paye.Dock = DockStyle.Fill
        Me.Lbl_Tbl_Row_Paye.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Tbl_Row_Paye.Location = New Point(1, 41)
        Me.Lbl_Tbl_Row_Paye.Margin = New Padding(0)
        Me.Lbl_Tbl_Row_Paye.Name = "Lbl_Tbl_Row_Paye"
        Me.Lbl_Tbl_Row_Paye.Size = New Size(50, 19)
        Me.Lbl_Tbl_Row_Paye.StateCommon.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Paye.StateCommon.ShortText.TextV = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Paye.TabIndex = 8
        Me.Lbl_Tbl_Row_Paye.Values.Text = "Payé"
        '
        'Lbl_Tbl_Row_Impaye
        '
        Me.Lbl_Tbl_Row_Impaye.BackColor = Color.Silver
        Me.Lbl_Tbl_Row_Impaye.Dock = DockStyle.Fill
        Me.Lbl_Tbl_Row_Impaye.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Tbl_Row_Impaye.Location = New Point(1, 61)
        Me.Lbl_Tbl_Row_Impaye.Margin = New Padding(0)
        Me.Lbl_Tbl_Row_Impaye.Name = "Lbl_Tbl_Row_Impaye"
        Me.Lbl_Tbl_Row_Impaye.Size = New Size(50, 19)
        Me.Lbl_Tbl_Row_Impaye.StateCommon.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Impaye.StateCommon.ShortText.TextV = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Impaye.TabIndex = 9
        Me.Lbl_Tbl_Row_Impaye.Values.Text = "Impayé"
        '
        'Lbl_Tbl_Row_Annule
        '
        Me.Lbl_Tbl_Row_Annule.BackColor = Color.Silver
        Me.Lbl_Tbl_Row_Annule.Dock = DockStyle.Fill
        Me.Lbl_Tbl_Row_Annule.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Tbl_Row_Annule.Location = New Point(1, 81)
        Me.Lbl_Tbl_Row_Annule.Margin = New Padding(0)
        Me.Lbl_Tbl_Row_Annule.Name = "Lbl_Tbl_Row_Annule"
        Me.Lbl_Tbl_Row_Annule.Size = New Size(50, 20)
        Me.Lbl_Tbl_Row_Annule.StateCommon.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Annule.StateCommon.ShortText.TextV = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Annule.TabIndex = 10
        Me.Lbl_Tbl_Row_Annule.Values.Text = "Annulé"
        '
        'Lbl_Tbl_Row_Paye_NbFact
        '
        Me.Lbl_Tbl_Row_Paye_NbFact.BackColor = Color.PaleGreen
        Me.Lbl_Tbl_Row_Paye_NbFact.DataBindings.Add(New Binding("Text", Me.dBindEtatCompte, "NombreFacturePaye", True, DataSourceUpdateMode.OnPropertyChanged))
        Me.Lbl_Tbl_Row_Paye_NbFact.Dock = DockStyle.Fill
        Me.Lbl_Tbl_Row_Paye_NbFact.ForeColor = Color.DarkGreen
        Me.Lbl_Tbl_Row_Paye_NbFact.Location = New Point(52, 41)
        Me.Lbl_Tbl_Row_Paye_NbFact.Margin = New Padding(0)
        Me.Lbl_Tbl_Row_Paye_NbFact.Name = "Lbl_Tbl_Row_Paye_NbFact"
        Me.Lbl_Tbl_Row_Paye_NbFact.Size = New Size(56, 19)
        Me.Lbl_Tbl_Row_Paye_NbFact.StateCommon.ShortText.Color1 = Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Lbl_Tbl_Row_Paye_NbFact.StateCommon.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Paye_NbFact.StateCommon.ShortText.TextV = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Paye_NbFact.TabIndex = 11
        Me.Lbl_Tbl_Row_Paye_NbFact.Values.Text = "999"
        '
        'Lbl_Tbl_Row_Impaye_NbFact
        '
        Me.Lbl_Tbl_Row_Impaye_NbFact.BackColor = Color.Pink
        Me.Lbl_Tbl_Row_Impaye_NbFact.DataBindings.Add(New Binding("Text", Me.dBindEtatCompte, "NombreFactureImpaye", True, DataSourceUpdateMode.OnPropertyChanged))
        Me.Lbl_Tbl_Row_Impaye_NbFact.Dock = DockStyle.Fill
        Me.Lbl_Tbl_Row_Impaye_NbFact.ForeColor = Color.Red
        Me.Lbl_Tbl_Row_Impaye_NbFact.Location = New Point(52, 61)
        Me.Lbl_Tbl_Row_Impaye_NbFact.Margin = New Padding(0)
        Me.Lbl_Tbl_Row_Impaye_NbFact.Name = "Lbl_Tbl_Row_Impaye_NbFact"
        Me.Lbl_Tbl_Row_Impaye_NbFact.Size = New Size(56, 19)
        Me.Lbl_Tbl_Row_Impaye_NbFact.StateCommon.ShortText.Color1 = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Lbl_Tbl_Row_Impaye_NbFact.StateCommon.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Impaye_NbFact.StateCommon.ShortText.TextV = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Impaye_NbFact.TabIndex = 12
        Me.Lbl_Tbl_Row_Impaye_NbFact.Values.Text = "999"
        '
        'Lbl_Tbl_Row_Impaye_Somme
        '
        Me.Lbl_Tbl_Row_Impaye_Somme.BackColor = Color.Pink
        Me.Lbl_Tbl_Row_Impaye_Somme.DataBindings.Add(New Binding("Text", Me.dBindEtatCompte, "SommeImpaye", True, DataSourceUpdateMode.OnPropertyChanged, Nothing, "C2"))
        Me.Lbl_Tbl_Row_Impaye_Somme.Dock = DockStyle.Fill
        Me.Lbl_Tbl_Row_Impaye_Somme.ForeColor = Color.Red
        Me.Lbl_Tbl_Row_Impaye_Somme.Location = New Point(109, 61)
        Me.Lbl_Tbl_Row_Impaye_Somme.Margin = New Padding(0)
        Me.Lbl_Tbl_Row_Impaye_Somme.Name = "Lbl_Tbl_Row_Impaye_Somme"
        Me.Lbl_Tbl_Row_Impaye_Somme.Size = New Size(76, 19)
        Me.Lbl_Tbl_Row_Impaye_Somme.StateCommon.ShortText.Color1 = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Lbl_Tbl_Row_Impaye_Somme.StateCommon.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Impaye_Somme.StateCommon.ShortText.TextV = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Impaye_Somme.TabIndex = 13
        Me.Lbl_Tbl_Row_Impaye_Somme.Values.Text = "9 999,99 €"
        '
        'Lbl_Tbl_Row_Annule_Somme
        '
        Me.Lbl_Tbl_Row_Annule_Somme.BackColor = Color.Bisque
        Me.Lbl_Tbl_Row_Annule_Somme.DataBindings.Add(New Binding("Text", Me.dBindEtatCompte, "SommeAnnule", True, DataSourceUpdateMode.OnPropertyChanged, Nothing, "C2"))
        Me.Lbl_Tbl_Row_Annule_Somme.Dock = DockStyle.Fill
        Me.Lbl_Tbl_Row_Annule_Somme.ForeColor = Color.Maroon
        Me.Lbl_Tbl_Row_Annule_Somme.Location = New Point(109, 81)
        Me.Lbl_Tbl_Row_Annule_Somme.Margin = New Padding(0)
        Me.Lbl_Tbl_Row_Annule_Somme.Name = "Lbl_Tbl_Row_Annule_Somme"
        Me.Lbl_Tbl_Row_Annule_Somme.Size = New Size(76, 20)
        Me.Lbl_Tbl_Row_Annule_Somme.StateCommon.ShortText.Color1 = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Lbl_Tbl_Row_Annule_Somme.StateCommon.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Annule_Somme.StateCommon.ShortText.TextV = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Annule_Somme.TabIndex = 14
        Me.Lbl_Tbl_Row_Annule_Somme.Values.Text = "9 999,99 €"
        '
        'Lbl_Tbl_Row_Annule_NbFact
        '
        Me.Lbl_Tbl_Row_Annule_NbFact.BackColor = Color.Bisque
        Me.Lbl_Tbl_Row_Annule_NbFact.DataBindings.Add(New Binding("Text", Me.dBindEtatCompte, "NombreFactureAnnule", True, DataSourceUpdateMode.OnPropertyChanged))
        Me.Lbl_Tbl_Row_Annule_NbFact.Dock = DockStyle.Fill
        Me.Lbl_Tbl_Row_Annule_NbFact.ForeColor = Color.Maroon
        Me.Lbl_Tbl_Row_Annule_NbFact.Location = New Point(52, 81)
        Me.Lbl_Tbl_Row_Annule_NbFact.Margin = New Padding(0)
        Me.Lbl_Tbl_Row_Annule_NbFact.Name = "Lbl_Tbl_Row_Annule_NbFact"
        Me.Lbl_Tbl_Row_Annule_NbFact.Size = New Size(56, 20)
        Me.Lbl_Tbl_Row_Annule_NbFact.StateCommon.ShortText.Color1 = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Lbl_Tbl_Row_Annule_NbFact.StateCommon.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Annule_NbFact.StateCommon.ShortText.TextV = Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.Lbl_Tbl_Row_Annule_NbFact.TabIndex = 15
        Me.Lbl_Tbl_Row_Annule_NbFact.Values.Text = "999"
        '
        'lblCoordCheptelSelect
        '
        Me.lblCoordCheptelSelect.AutoSize = False
        Me.lblCoordCheptelSelect.DataBindings.Add(New Binding("Text", Me.dBindTiers, "AdresseCompleteAvecPaysTelFaxFormatted", True))
        Me.lblCoordCheptelSelect.Dock = DockStyle.Bottom
        Me.lblCoordCheptelSelect.Font = New Font("Microsoft Sans Serif", 11.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoordCheptelSelect.ForeColor = Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.lblCoordCheptelSelect.LabelStyle = Krypton.Toolkit.LabelStyle.SuperTip
        Me.lblCoordCheptelSelect.Location = New Point(0, 29)
        Me.lblCoordCheptelSelect.Name = "lblCoordCheptelSelect"
        Me.lblCoordCheptelSelect.Size = New Size(364, 114)
        Me.lblCoordCheptelSelect.StateCommon.Font = New Font("Microsoft Sans Serif", 11.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoordCheptelSelect.Text = "TEST"
        Me.lblCoordCheptelSelect.TextAlign = ContentAlignment.MiddleCenter
        '
        'dBindTiers
        '
        Me.dBindTiers.DataSource = GetType(InterServices.Objets.Tiers)
        '
        'dGrid_Factures
        '
        Me.dGrid_Factures.AllowUserToAddRows = False
        Me.dGrid_Factures.AllowUserToDeleteRows = False
        Me.dGrid_Factures.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = Color.White
        DataGridViewCellStyle1.Font = New Font("Arial", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.SelectionBackColor = Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(198, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = Color.White
        Me.dGrid_Factures.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dGrid_Factures.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Bottom) _
            Or AnchorStyles.Left) _
            Or AnchorStyles.Right, AnchorStyles)
        Me.dGrid_Factures.AutoGenerateColumns = False
        Me.dGrid_Factures.BorderStyle = BorderStyle.None
        Me.dGrid_Factures.Columns.AddRange(New DataGridViewColumn() {Me.Col_LibOrganismeNomCourt, Me.Col_TypeFacture, Me.Col_NumOrdre, Me.Col_Annee, Me.Col_LibTypePrestation, Me.Col_LibStatutCourt, Me.Col_TotalTTC, Me.Col_TotalPaye, Me.Col_ResteAPayer, Me.Col_Annule, Me.Col_NumTitre, Me.Col_DtTitre, Me.col_LibelleAnneeMoisCL})
        Me.dGrid_Factures.DataSource = Me.dBindFactures
        Me.dGrid_Factures.DisableContextMenu = False
        Me.dGrid_Factures.DisableTopLeftMenu = False
        Me.dGrid_Factures.Location = New Point(6, 49)
        Me.dGrid_Factures.MultiSelect = False
        Me.dGrid_Factures.Name = "dGrid_Factures"
        Me.dGrid_Factures.ReadOnly = True
        Me.dGrid_Factures.RowHeadersWidth = 15
        Me.dGrid_Factures.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.dGrid_Factures.Size = New Size(813, 199)
        Me.dGrid_Factures.TabIndex = 1
        '
        'Col_LibOrganismeNomCourt
        '
        Me.Col_LibOrganismeNomCourt.DataPropertyName = "LibelleOrganismeNomCourt"
        DataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.Col_LibOrganismeNomCourt.DefaultCellStyle = DataGridViewCellStyle2
        Me.Col_LibOrganismeNomCourt.FillWeight = 50.0!
        Me.Col_LibOrganismeNomCourt.Frozen = True
        Me.Col_LibOrganismeNomCourt.HeaderText = "Orga."
        Me.Col_LibOrganismeNomCourt.Name = "Col_LibOrganismeNomCourt"
        Me.Col_LibOrganismeNomCourt.ReadOnly = True
        Me.Col_LibOrganismeNomCourt.Resizable = DataGridViewTriState.[False]
        Me.Col_LibOrganismeNomCourt.Width = 70
        '
        'Col_TypeFacture
        '
        Me.Col_TypeFacture.DataPropertyName = "TypeFacture"
        DataGridViewCellStyle3.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.Col_TypeFacture.DefaultCellStyle = DataGridViewCellStyle3
        Me.Col_TypeFacture.FillWeight = 25.0!
        Me.Col_TypeFacture.Frozen = True
        Me.Col_TypeFacture.HeaderText = "Ty."
        Me.Col_TypeFacture.Name = "Col_TypeFacture"
        Me.Col_TypeFacture.ReadOnly = True
        Me.Col_TypeFacture.Resizable = DataGridViewTriState.[False]
        Me.Col_TypeFacture.ToolTipText = "Type de facture"
        Me.Col_TypeFacture.Width = 25
        '
        'Col_NumOrdre
        '
        Me.Col_NumOrdre.DataPropertyName = "LibelleNumeroOrdre"
        DataGridViewCellStyle4.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.Col_NumOrdre.DefaultCellStyle = DataGridViewCellStyle4
        Me.Col_NumOrdre.FillWeight = 40.0!
        Me.Col_NumOrdre.Frozen = True
        Me.Col_NumOrdre.HeaderText = "N° "
        Me.Col_NumOrdre.Name = "Col_NumOrdre"
        Me.Col_NumOrdre.ReadOnly = True
        Me.Col_NumOrdre.Resizable = DataGridViewTriState.[False]
        Me.Col_NumOrdre.ToolTipText = "N° de la pièce"
        Me.Col_NumOrdre.Width = 40
        '
        'Col_Annee
        '
        Me.Col_Annee.DataPropertyName = "LibelleAnnee"
        DataGridViewCellStyle5.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.Col_Annee.DefaultCellStyle = DataGridViewCellStyle5
        Me.Col_Annee.FillWeight = 50.0!
        Me.Col_Annee.Frozen = True
        Me.Col_Annee.HeaderText = "Annee"
        Me.Col_Annee.Name = "Col_Annee"
        Me.Col_Annee.ReadOnly = True
        Me.Col_Annee.Resizable = DataGridViewTriState.[False]
        Me.Col_Annee.Width = 50
        '
        'Col_LibTypePrestation
        '
        Me.Col_LibTypePrestation.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_LibTypePrestation.DataPropertyName = "LibelleTypePrestation"
        DataGridViewCellStyle6.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.Col_LibTypePrestation.DefaultCellStyle = DataGridViewCellStyle6
        Me.Col_LibTypePrestation.Frozen = True
        Me.Col_LibTypePrestation.HeaderText = "Type Prestation"
        Me.Col_LibTypePrestation.Name = "Col_LibTypePrestation"
        Me.Col_LibTypePrestation.ReadOnly = True
        Me.Col_LibTypePrestation.Width = 110
        '
        'Col_LibStatutCourt
        '
        Me.Col_LibStatutCourt.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_LibStatutCourt.DataPropertyName = "LibelleStatutCourt"
        DataGridViewCellStyle7.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.Col_LibStatutCourt.DefaultCellStyle = DataGridViewCellStyle7
        Me.Col_LibStatutCourt.HeaderText = "Statut"
        Me.Col_LibStatutCourt.Name = "Col_LibStatutCourt"
        Me.Col_LibStatutCourt.ReadOnly = True
        Me.Col_LibStatutCourt.Width = 64
        '
        'Col_TotalTTC
        '
        Me.Col_TotalTTC.DataPropertyName = "LibelleTotalTtc"
        DataGridViewCellStyle8.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "C2"
        Me.Col_TotalTTC.DefaultCellStyle = DataGridViewCellStyle8
        Me.Col_TotalTTC.FillWeight = 60.0!
        Me.Col_TotalTTC.HeaderText = "Tot. Fact."
        Me.Col_TotalTTC.Name = "Col_TotalTTC"
        Me.Col_TotalTTC.ReadOnly = True
        Me.Col_TotalTTC.Resizable = DataGridViewTriState.[False]
        Me.Col_TotalTTC.Width = 60
        '
        'Col_TotalPaye
        '
        Me.Col_TotalPaye.DataPropertyName = "LibelleTotalPaye"
        DataGridViewCellStyle9.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "C2"
        Me.Col_TotalPaye.DefaultCellStyle = DataGridViewCellStyle9
        Me.Col_TotalPaye.FillWeight = 60.0!
        Me.Col_TotalPaye.HeaderText = "Tot. Paye"
        Me.Col_TotalPaye.Name = "Col_TotalPaye"
        Me.Col_TotalPaye.ReadOnly = True
        Me.Col_TotalPaye.Resizable = DataGridViewTriState.[False]
        Me.Col_TotalPaye.Width = 60
        '
        'Col_ResteAPayer
        '
        Me.Col_ResteAPayer.DataPropertyName = "LibelleResteAPayer"
        DataGridViewCellStyle10.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "C2"
        Me.Col_ResteAPayer.DefaultCellStyle = DataGridViewCellStyle10
        Me.Col_ResteAPayer.FillWeight = 60.0!
        Me.Col_ResteAPayer.HeaderText = "Reste"
        Me.Col_ResteAPayer.Name = "Col_ResteAPayer"
        Me.Col_ResteAPayer.ReadOnly = True
        Me.Col_ResteAPayer.Resizable = DataGridViewTriState.[False]
        Me.Col_ResteAPayer.Width = 60
        '
        'Col_Annule
        '
        Me.Col_Annule.DataPropertyName = "Annule"
        Me.Col_Annule.FillWeight = 30.0!
        Me.Col_Annule.HeaderText = "An."
        Me.Col_Annule.Name = "Col_Annule"
        Me.Col_Annule.ReadOnly = True
        Me.Col_Annule.Resizable = DataGridViewTriState.[False]
        Me.Col_Annule.ToolTipText = "Facture annulée"
        Me.Col_Annule.Width = 30
        '
        'Col_NumTitre
        '
        Me.Col_NumTitre.DataPropertyName = "LibelleNumeroTitre"
        DataGridViewCellStyle11.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.Col_NumTitre.DefaultCellStyle = DataGridViewCellStyle11
        Me.Col_NumTitre.FillWeight = 50.0!
        Me.Col_NumTitre.HeaderText = "N° Titre"
        Me.Col_NumTitre.Name = "Col_NumTitre"
        Me.Col_NumTitre.ReadOnly = True
        Me.Col_NumTitre.Resizable = DataGridViewTriState.[False]
        Me.Col_NumTitre.Width = 50
        '
        'Col_DtTitre
        '
        Me.Col_DtTitre.DataPropertyName = "LibelleDateTitre"
        DataGridViewCellStyle12.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.Col_DtTitre.DefaultCellStyle = DataGridViewCellStyle12
        Me.Col_DtTitre.FillWeight = 80.0!
        Me.Col_DtTitre.HeaderText = "Date titre"
        Me.Col_DtTitre.Name = "Col_DtTitre"
        Me.Col_DtTitre.ReadOnly = True
        Me.Col_DtTitre.Resizable = DataGridViewTriState.[False]
        Me.Col_DtTitre.Width = 80
        '
        'col_LibelleAnneeMoisCL
        '
        Me.col_LibelleAnneeMoisCL.DataPropertyName = "LibelleAnneeMoisCL"
        DataGridViewCellStyle13.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.col_LibelleAnneeMoisCL.DefaultCellStyle = DataGridViewCellStyle13
        Me.col_LibelleAnneeMoisCL.FillWeight = 150.0!
        Me.col_LibelleAnneeMoisCL.HeaderText = "Période"
        Me.col_LibelleAnneeMoisCL.Name = "col_LibelleAnneeMoisCL"
        Me.col_LibelleAnneeMoisCL.ReadOnly = True
        Me.col_LibelleAnneeMoisCL.Width = 150
        '
        'dBindFactures
        '
        Me.dBindFactures.DataSource = GetType(Objets.VisuFacture)
        '
        'Annee
        '
        Me.Annee.HeaderText = "An."
        Me.Annee.Name = "Annee"
        Me.Annee.ReadOnly = True
        Me.Annee.Width = 40
        '
        'Type
        '
        Me.Type.HeaderText = "Type"
        Me.Type.Name = "Type"
        Me.Type.ReadOnly = True
        '
        'Montant
        '
        Me.Montant.HeaderText = "Mont."
        Me.Montant.Name = "Montant"
        Me.Montant.ReadOnly = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Parent"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Parent"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Parent"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Parent"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'grpInfoTiers
        '
        Me.grpInfoTiers.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
        Me.grpInfoTiers.Location = New Point(0, 84)
        Me.grpInfoTiers.Name = "grpInfoTiers"
        '
        'grpInfoTiers.Panel
        '
        Me.grpInfoTiers.Panel.Controls.Add(Me.lblCheptelFlague)
        Me.grpInfoTiers.Panel.Controls.Add(Me.PictureBox1)
        Me.grpInfoTiers.Panel.Controls.Add(Me.grpCoordTiers)
        Me.grpInfoTiers.Panel.Controls.Add(Me.Lbl_TitSelectTiers)
        Me.grpInfoTiers.Panel.Controls.Add(Me.ctlFindTiers)
        Me.grpInfoTiers.Size = New Size(622, 158)
        Me.grpInfoTiers.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) Or Krypton.Toolkit.PaletteDrawBorders.Left) Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.grpInfoTiers.StateCommon.Border.Rounding = 7.0!
        Me.grpInfoTiers.TabIndex = 2
        '
        'lblCheptelFlague
        '
        Me.lblCheptelFlague.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        Me.lblCheptelFlague.Location = New Point(82, 124)
        Me.lblCheptelFlague.Name = "lblCheptelFlague"
        Me.lblCheptelFlague.Size = New Size(147, 24)
        Me.lblCheptelFlague.StateCommon.ShortText.Color1 = Color.DarkRed
        Me.lblCheptelFlague.StateCommon.ShortText.Color2 = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCheptelFlague.StateCommon.ShortText.ColorStyle = Krypton.Toolkit.PaletteColorStyle.SolidTop
        Me.lblCheptelFlague.TabIndex = 37
        Me.lblCheptelFlague.Values.Image = CType(resources.GetObject("lblCheptelFlague.Values.Image"), Image)
        Me.lblCheptelFlague.Values.Text = "Cheptel flagué"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), Image)
        Me.PictureBox1.Location = New Point(7, 89)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New Size(59, 60)
        Me.PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 36
        Me.PictureBox1.TabStop = False
        '
        'grpCoordTiers
        '
        Me.grpCoordTiers.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
        Me.grpCoordTiers.GroupBackStyle = Krypton.Toolkit.PaletteBackStyle.ControlGroupBox
        Me.grpCoordTiers.GroupBorderStyle = Krypton.Toolkit.PaletteBorderStyle.ControlGroupBox
        Me.grpCoordTiers.Location = New Point(247, 3)
        Me.grpCoordTiers.Name = "grpCoordTiers"
        '
        'grpCoordTiers.Panel
        '
        Me.grpCoordTiers.Panel.Controls.Add(Me.lblCodeOctagri)
        Me.grpCoordTiers.Panel.Controls.Add(Me.lblNumTiers)
        Me.grpCoordTiers.Panel.Controls.Add(Me.lblCoordCheptelSelect)
        Me.grpCoordTiers.Size = New Size(366, 145)
        Me.grpCoordTiers.TabIndex = 5
        '
        'lblCodeOctagri
        '
        Me.lblCodeOctagri.DataBindings.Add(New Binding("Text", Me.dBindTiers, "CodeOctagri", True))
        Me.lblCodeOctagri.Dock = DockStyle.Right
        Me.lblCodeOctagri.LabelStyle = Krypton.Toolkit.LabelStyle.TitlePanel
        Me.lblCodeOctagri.Location = New Point(249, 0)
        Me.lblCodeOctagri.Name = "lblCodeOctagri"
        Me.lblCodeOctagri.Size = New Size(115, 29)
        Me.lblCodeOctagri.TabIndex = 2
        Me.lblCodeOctagri.Values.Text = "E000456784"
        '
        'lblNumTiers
        '
        Me.lblNumTiers.DataBindings.Add(New Binding("Text", Me.dBindTiers, "FormattedNumeroTiers", True))
        Me.lblNumTiers.Dock = DockStyle.Left
        Me.lblNumTiers.LabelStyle = Krypton.Toolkit.LabelStyle.TitlePanel
        Me.lblNumTiers.Location = New Point(0, 0)
        Me.lblNumTiers.Name = "lblNumTiers"
        Me.lblNumTiers.Size = New Size(122, 29)
        Me.lblNumTiers.TabIndex = 0
        Me.lblNumTiers.Values.Text = "FR 67000000"
        '
        'Lbl_TitSelectTiers
        '
        Me.Lbl_TitSelectTiers.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        Me.Lbl_TitSelectTiers.Location = New Point(3, 3)
        Me.Lbl_TitSelectTiers.Name = "Lbl_TitSelectTiers"
        Me.Lbl_TitSelectTiers.Size = New Size(166, 24)
        Me.Lbl_TitSelectTiers.TabIndex = 0
        Me.Lbl_TitSelectTiers.Values.Text = "Sélection d'un tiers"
        '
        'ctlFindTiers
        '
        Me.ctlFindTiers.AllowedTiers = InterServices.Objets.TiersFilterMode.Tous
        Me.ctlFindTiers.AutoLoadTiers = False
        Me.ctlFindTiers.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Panel
        Me.ctlFindTiers.Location = New Point(3, 24)
        Me.ctlFindTiers.Margin = New Padding(4, 3, 4, 3)
        Me.ctlFindTiers.MaxLength = 8
        Me.ctlFindTiers.Name = "ctlFindTiers"
        Me.ctlFindTiers.Size = New Size(238, 99)
        Me.ctlFindTiers.TabIndex = 1
        '
        'grpListeFactures
        '
        Me.grpListeFactures.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Bottom) _
            Or AnchorStyles.Left) _
            Or AnchorStyles.Right, AnchorStyles)
        Me.grpListeFactures.Location = New Point(0, 248)
        Me.grpListeFactures.Name = "grpListeFactures"
        '
        'grpListeFactures.Panel
        '
        Me.grpListeFactures.Panel.Controls.Add(Me.grpMajEtatRestes)
        Me.grpListeFactures.Panel.Controls.Add(Me.dGrid_Factures)
        Me.grpListeFactures.Panel.Controls.Add(Me.Lbl_TitListeFactures)
        Me.grpListeFactures.Size = New Size(830, 257)
        Me.grpListeFactures.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) Or Krypton.Toolkit.PaletteDrawBorders.Left) Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.grpListeFactures.StateCommon.Border.Rounding = 7.0!
        Me.grpListeFactures.TabIndex = 4
        '
        'grpMajEtatRestes
        '
        Me.grpMajEtatRestes.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Right), AnchorStyles)
        Me.grpMajEtatRestes.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Panel
        Me.grpMajEtatRestes.Location = New Point(381, 3)
        Me.grpMajEtatRestes.Name = "grpMajEtatRestes"
        '
        'grpMajEtatRestes.Panel
        '
        Me.grpMajEtatRestes.Panel.Controls.Add(Me.txtDtDernMajRestes)
        Me.grpMajEtatRestes.Panel.Controls.Add(Me.txtUserMajRestes)
        Me.grpMajEtatRestes.Size = New Size(440, 43)
        Me.grpMajEtatRestes.TabIndex = 27
        Me.grpMajEtatRestes.Values.Heading = "Dernière intégration d'un état des restes MUSE fournit par le service comptable"
        '
        'txtDtDernMajRestes
        '
        Me.txtDtDernMajRestes.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Panel
        Me.txtDtDernMajRestes.Font = New Font("Arial", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.txtDtDernMajRestes.LabelText = "Date"
        Me.txtDtDernMajRestes.Location = New Point(3, 3)
        Me.txtDtDernMajRestes.MaxLength = 32767
        Me.txtDtDernMajRestes.Name = "txtDtDernMajRestes"
        Me.txtDtDernMajRestes.ReadOnly = True
        Me.txtDtDernMajRestes.Size = New Size(151, 19)
        Me.txtDtDernMajRestes.TabIndex = 12
        Me.txtDtDernMajRestes.TextAlign = HorizontalAlignment.Center
        Me.txtDtDernMajRestes.TextBackColor = Color.Empty
        '
        'txtUserMajRestes
        '
        Me.txtUserMajRestes.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
        Me.txtUserMajRestes.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Panel
        Me.txtUserMajRestes.Font = New Font("Arial", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserMajRestes.LabelText = "par"
        Me.txtUserMajRestes.Location = New Point(160, 3)
        Me.txtUserMajRestes.MaxLength = 32767
        Me.txtUserMajRestes.Name = "txtUserMajRestes"
        Me.txtUserMajRestes.ReadOnly = True
        Me.txtUserMajRestes.Size = New Size(273, 19)
        Me.txtUserMajRestes.TabIndex = 25
        Me.txtUserMajRestes.TextBackColor = Color.Empty
        '
        'Lbl_TitListeFactures
        '
        Me.Lbl_TitListeFactures.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        Me.Lbl_TitListeFactures.Location = New Point(6, 12)
        Me.Lbl_TitListeFactures.Name = "Lbl_TitListeFactures"
        Me.Lbl_TitListeFactures.Size = New Size(155, 24)
        Me.Lbl_TitListeFactures.TabIndex = 0
        Me.Lbl_TitListeFactures.Values.Text = "Liste des factures"
        '
        'Btn_Fermer
        '
        Me.Btn_Fermer.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Right), AnchorStyles)
        Me.Btn_Fermer.Location = New Point(743, 509)
        Me.Btn_Fermer.Name = "Btn_Fermer"
        Me.Btn_Fermer.Size = New Size(87, 26)
        Me.Btn_Fermer.TabIndex = 7
        Me.Btn_Fermer.Values.DropDownArrowColor = Color.Empty
        Me.Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), Image)
        Me.Btn_Fermer.Values.Text = "Fermer"
        '
        'grpEtatCompte
        '
        Me.grpEtatCompte.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Right), AnchorStyles)
        Me.grpEtatCompte.Location = New Point(628, 84)
        Me.grpEtatCompte.Name = "grpEtatCompte"
        '
        'grpEtatCompte.Panel
        '
        Me.grpEtatCompte.Panel.Controls.Add(Me.Tbl_EtatCompte)
        Me.grpEtatCompte.Panel.Controls.Add(Me.ctlOrganisme)
        Me.grpEtatCompte.Panel.Controls.Add(Me.KryptonLabel1)
        Me.grpEtatCompte.Size = New Size(202, 158)
        Me.grpEtatCompte.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) Or Krypton.Toolkit.PaletteDrawBorders.Left) Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.grpEtatCompte.StateCommon.Border.Rounding = 7.0!
        Me.grpEtatCompte.TabIndex = 3
        '
        'ctlOrganisme
        '
        Me.ctlOrganisme.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Panel
        Me.ctlOrganisme.Font = New Font("Arial", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.ctlOrganisme.LoadMode = Lordaren.Winforms.KryptonToolkit.Controls.CtlOrganismeLoadMode.LoadComptaOrgasOnly
        Me.ctlOrganisme.Location = New Point(3, 24)
        Me.ctlOrganisme.Name = "ctlOrganisme"
        Me.ctlOrganisme.Size = New Size(184, 22)
        Me.ctlOrganisme.TabIndex = 1
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        Me.KryptonLabel1.Location = New Point(3, 3)
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.Size = New Size(134, 24)
        Me.KryptonLabel1.TabIndex = 0
        Me.KryptonLabel1.Values.Text = "Etat du compte"
        '
        'btnPrintListeFactImpaye
        '
        Me.btnPrintListeFactImpaye.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left), AnchorStyles)
        Me.btnPrintListeFactImpaye.Location = New Point(0, 509)
        Me.btnPrintListeFactImpaye.Name = "btnPrintListeFactImpaye"
        Me.btnPrintListeFactImpaye.Size = New Size(184, 26)
        Me.btnPrintListeFactImpaye.StateCommon.Content.Image.ImageH = Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.btnPrintListeFactImpaye.StateCommon.Content.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Far
        Me.btnPrintListeFactImpaye.TabIndex = 3
        Me.btnPrintListeFactImpaye.Values.DropDownArrowColor = Color.Empty
        Me.btnPrintListeFactImpaye.Values.Image = CType(resources.GetObject("btnPrintListeFactImpaye.Values.Image"), Image)
        Me.btnPrintListeFactImpaye.Values.Text = "Impression - Etat des impayés"
        '
        'btnPrintListeFactImpayeFlagPasseports
        '
        Me.btnPrintListeFactImpayeFlagPasseports.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left), AnchorStyles)
        Me.btnPrintListeFactImpayeFlagPasseports.Location = New Point(190, 509)
        Me.btnPrintListeFactImpayeFlagPasseports.Name = "btnPrintListeFactImpayeFlagPasseports"
        Me.btnPrintListeFactImpayeFlagPasseports.Size = New Size(309, 26)
        Me.btnPrintListeFactImpayeFlagPasseports.StateCommon.Content.Image.ImageH = Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.btnPrintListeFactImpayeFlagPasseports.StateCommon.Content.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Far
        Me.btnPrintListeFactImpayeFlagPasseports.TabIndex = 5
        Me.btnPrintListeFactImpayeFlagPasseports.Values.DropDownArrowColor = Color.Empty
        Me.btnPrintListeFactImpayeFlagPasseports.Values.Image = CType(resources.GetObject("btnPrintListeFactImpayeFlagPasseports.Values.Image"), Image)
        Me.btnPrintListeFactImpayeFlagPasseports.Values.Text = "Impression - Etat des impayés IPG pour flag passeports"
        '
        'btnLinkCdeOctagri
        '
        Me.btnLinkCdeOctagri.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left), AnchorStyles)
        Me.btnLinkCdeOctagri.Enabled = False
        Me.btnLinkCdeOctagri.Location = New Point(505, 509)
        Me.btnLinkCdeOctagri.Name = "btnLinkCdeOctagri"
        Me.btnLinkCdeOctagri.Size = New Size(173, 26)
        Me.btnLinkCdeOctagri.TabIndex = 6
        Me.btnLinkCdeOctagri.Values.DropDownArrowColor = Color.Empty
        Me.btnLinkCdeOctagri.Values.Image = CType(resources.GetObject("btnLinkCdeOctagri.Values.Image"), Image)
        Me.btnLinkCdeOctagri.Values.Text = "Voir la commande Octagri"
        '
        'FactTiers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.BanniereImage = CType(resources.GetObject("$this.BanniereImage"), Image)
        Me.BanniereTexte = "Cet écran vous permet de visualiser les factures d'un tiers"
        Me.BanniereTitre = "Tiers - Visualisation des factures"
        Me.ClientSize = New Size(830, 561)
        Me.Controls.Add(Me.btnLinkCdeOctagri)
        Me.Controls.Add(Me.btnPrintListeFactImpayeFlagPasseports)
        Me.Controls.Add(Me.grpEtatCompte)
        Me.Controls.Add(Me.btnPrintListeFactImpaye)
        Me.Controls.Add(Me.Btn_Fermer)
        Me.Controls.Add(Me.grpListeFactures)
        Me.Controls.Add(Me.grpInfoTiers)
        Me.Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Me.MinimumSize = New Size(800, 600)
        Me.Name = "FactTiers"
        Me.ShowBanniere = True
        Me.ShowStatusStrip = True
        Me.SizeGripStyle = SizeGripStyle.Show
        Me.Text = "Facturation - Compte d'un tiers"
        Me.Controls.SetChildIndex(Me.grpInfoTiers, 0)
        Me.Controls.SetChildIndex(Me.grpListeFactures, 0)
        Me.Controls.SetChildIndex(Me.Btn_Fermer, 0)
        Me.Controls.SetChildIndex(Me.btnPrintListeFactImpaye, 0)
        Me.Controls.SetChildIndex(Me.grpEtatCompte, 0)
        Me.Controls.SetChildIndex(Me.btnPrintListeFactImpayeFlagPasseports, 0)
        Me.Controls.SetChildIndex(Me.btnLinkCdeOctagri, 0)
        Me.Tbl_EtatCompte.ResumeLayout(False)
        Me.Tbl_EtatCompte.PerformLayout()
        CType(Me.dBindEtatCompte, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBindTiers, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dGrid_Factures, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBindFactures, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpInfoTiers.Panel, ComponentModel.ISupportInitialize).EndInit()
        Me.grpInfoTiers.Panel.ResumeLayout(False)
        Me.grpInfoTiers.Panel.PerformLayout()
        CType(Me.grpInfoTiers, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpCoordTiers.Panel, ComponentModel.ISupportInitialize).EndInit()
        Me.grpCoordTiers.Panel.ResumeLayout(False)
        Me.grpCoordTiers.Panel.PerformLayout()
        CType(Me.grpCoordTiers, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlFindTiers, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpListeFactures.Panel, ComponentModel.ISupportInitialize).EndInit()
        Me.grpListeFactures.Panel.ResumeLayout(False)
        Me.grpListeFactures.Panel.PerformLayout()
        CType(Me.grpListeFactures, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpMajEtatRestes.Panel, ComponentModel.ISupportInitialize).EndInit()
        Me.grpMajEtatRestes.Panel.ResumeLayout(False)
        CType(Me.grpMajEtatRestes, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtDernMajRestes, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUserMajRestes, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpEtatCompte.Panel, ComponentModel.ISupportInitialize).EndInit()
        Me.grpEtatCompte.Panel.ResumeLayout(False)
        Me.grpEtatCompte.Panel.PerformLayout()
        CType(Me.grpEtatCompte, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlOrganisme, ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents dBindFactures As BindingSource
    Private WithEvents Annee As DataGridViewTextBoxColumn
    Private WithEvents Type As DataGridViewTextBoxColumn
    Private WithEvents Montant As DataGridViewTextBoxColumn
    Private WithEvents ctlFindTiers As Facturation.Winforms.KryptonToolkit.Controls.CtlFindFactTiers
    Private WithEvents lblCoordCheptelSelect As Krypton.Toolkit.KryptonWrapLabel
    Private WithEvents dGrid_Factures As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Private WithEvents FactureHTDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Private WithEvents FactureTTCDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Private WithEvents FactureTVADataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Private WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Private WithEvents LibelleCourtStatutDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Private WithEvents LibelleTypeFactureDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Private WithEvents LibelleLongStatutDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Private WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Private WithEvents Tbl_EtatCompte As TableLayoutPanel
    Private WithEvents Lbl_Tbl_Col_NbFact As Krypton.Toolkit.KryptonLabel
    Private WithEvents Lbl_Tbl_Col_Somme As Krypton.Toolkit.KryptonLabel
    Private WithEvents Lbl_Tbl_Row_Attente As Krypton.Toolkit.KryptonLabel
    Private WithEvents Lbl_Tbl_Row_Att_Somme As Krypton.Toolkit.KryptonLabel
    Private WithEvents Lbl_Tbl_Row_Att_NbFact As Krypton.Toolkit.KryptonLabel
    Private WithEvents Lbl_Tbl_Row_Paye_Somme As Krypton.Toolkit.KryptonLabel
    Private WithEvents Lbl_Tbl_Row_Paye As Krypton.Toolkit.KryptonLabel
    Private WithEvents Lbl_Tbl_Row_Impaye As Krypton.Toolkit.KryptonLabel
    Private WithEvents Lbl_Tbl_Row_Annule As Krypton.Toolkit.KryptonLabel
    Private WithEvents Lbl_Tbl_Row_Paye_NbFact As Krypton.Toolkit.KryptonLabel
    Private WithEvents Lbl_Tbl_Row_Impaye_NbFact As Krypton.Toolkit.KryptonLabel
    Private WithEvents Lbl_Tbl_Row_Impaye_Somme As Krypton.Toolkit.KryptonLabel
    Private WithEvents Lbl_Tbl_Row_Annule_Somme As Krypton.Toolkit.KryptonLabel
    Private WithEvents Lbl_Tbl_Row_Annule_NbFact As Krypton.Toolkit.KryptonLabel
    Private WithEvents grpInfoTiers As Krypton.Toolkit.KryptonGroup
    Private WithEvents Lbl_TitSelectTiers As Krypton.Toolkit.KryptonLabel
    Private WithEvents grpListeFactures As Krypton.Toolkit.KryptonGroup
    Private WithEvents Lbl_TitListeFactures As Krypton.Toolkit.KryptonLabel
    Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
    Private WithEvents grpEtatCompte As Krypton.Toolkit.KryptonGroup
    Private WithEvents grpCoordTiers As Krypton.Toolkit.KryptonGroup
    Private WithEvents PictureBox1 As PictureBox
    Private WithEvents dBindTiers As BindingSource
    Private WithEvents KryptonLabel1 As Krypton.Toolkit.KryptonLabel
    Private WithEvents dBindEtatCompte As BindingSource
    Private WithEvents ctlOrganisme As Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector
    Private WithEvents lblCheptelFlague As Krypton.Toolkit.KryptonLabel
    Private WithEvents btnPrintListeFactImpaye As Krypton.Toolkit.KryptonButton
    Private WithEvents btnPrintListeFactImpayeFlagPasseports As Krypton.Toolkit.KryptonButton
    Private WithEvents lblCodeOctagri As Krypton.Toolkit.KryptonLinkLabel
    Private WithEvents lblNumTiers As Krypton.Toolkit.KryptonLabel
    Private WithEvents grpMajEtatRestes As GallaTor.Winforms.KryptonToolkit.Controls.GroupBoxPanel
    Private WithEvents txtDtDernMajRestes As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents txtUserMajRestes As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Friend WithEvents Col_LibOrganismeNomCourt As DataGridViewTextBoxColumn
    Friend WithEvents Col_TypeFacture As DataGridViewTextBoxColumn
    Friend WithEvents Col_NumOrdre As DataGridViewTextBoxColumn
    Friend WithEvents Col_Annee As DataGridViewTextBoxColumn
    Friend WithEvents Col_LibTypePrestation As DataGridViewTextBoxColumn
    Friend WithEvents Col_LibStatutCourt As DataGridViewTextBoxColumn
    Friend WithEvents Col_TotalTTC As DataGridViewTextBoxColumn
    Friend WithEvents Col_TotalPaye As DataGridViewTextBoxColumn
    Friend WithEvents Col_ResteAPayer As DataGridViewTextBoxColumn
    Friend WithEvents Col_Annule As DataGridViewCheckBoxColumn
    Friend WithEvents Col_NumTitre As DataGridViewTextBoxColumn
    Friend WithEvents Col_DtTitre As DataGridViewTextBoxColumn
    Friend WithEvents col_LibelleAnneeMoisCL As DataGridViewTextBoxColumn
    Private WithEvents btnLinkCdeOctagri As Krypton.Toolkit.KryptonButton

End Class
End Namespace
