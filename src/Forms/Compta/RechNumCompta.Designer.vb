Namespace Forms.Compta

	<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
	Partial Public NotInheritable Class RechNumCompta
	Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

	' REM: Form remplace la méthode Dispose pour nettoyer la liste des composants.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	' REM: nécessaire au Concepteur Windows Form
	Private components As System.ComponentModel.IContainer

	' REM: REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
	' REM: Elle peut être modifiée à l'aide du Concepteur Windows Form.  
	' REM: Ne la modifiez pas à l'aide de l'éditeur de code.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RechNumCompta))
		Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Me.Btn_Ajouter = New Krypton.Toolkit.KryptonButton()
		Me.TextBox1 = New Krypton.Toolkit.KryptonTextBox()
		Me.dBind_TiersSelected = New System.Windows.Forms.BindingSource(Me.components)
		Me.TxtTiers1 = New Lordaren.Winforms.KryptonToolkit.Controls.TiersSelector()
		Me.Lbl_NumTiers = New Krypton.Toolkit.KryptonLabel()
		Me.Btn_Fermer = New Krypton.Toolkit.KryptonButton()
		Me.dGrid_DemFact = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
		Me.Col_NumTiers = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.Col_Nom = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.Col_Commune = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.Col_NumCompta = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.dBind_Tiers = New System.Windows.Forms.BindingSource(Me.components)
		Me.KryptonGroup1 = New Krypton.Toolkit.KryptonGroup()
		Me.KryptonLabel1 = New Krypton.Toolkit.KryptonLabel()
		Me.KryptonGroup2 = New Krypton.Toolkit.KryptonGroup()
		Me.KryptonLabel2 = New Krypton.Toolkit.KryptonLabel()
		CType(Me.dBind_TiersSelected, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TxtTiers1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dGrid_DemFact, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dBind_Tiers, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.KryptonGroup1.Panel.SuspendLayout()
		CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.KryptonGroup2.Panel.SuspendLayout()
		Me.SuspendLayout()
		'
		'Btn_Ajouter
		'
		Me.Btn_Ajouter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Btn_Ajouter.Location = New System.Drawing.Point(427, 36)
		Me.Btn_Ajouter.Name = "Btn_Ajouter"
		Me.Btn_Ajouter.Size = New System.Drawing.Size(115, 26)
		Me.Btn_Ajouter.TabIndex = 3
		Me.Btn_Ajouter.Values.DropDownArrowColor = System.Nullable(Of System.Drawing.Color).op_Implicit(System.Drawing.Color.Empty)
		Me.Btn_Ajouter.Values.Image = CType(resources.GetObject("Btn_Ajouter.Values.Image"), System.Drawing.Image)
		Me.Btn_Ajouter.Values.Text = "Ajouter à la liste"
		'
		'TextBox1
		'
		Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBind_TiersSelected, "DenominationTiers", True))
		Me.TextBox1.Location = New System.Drawing.Point(176, 38)
		Me.TextBox1.Name = "TextBox1"
		Me.TextBox1.ReadOnly = True
		Me.TextBox1.Size = New System.Drawing.Size(245, 23)
		Me.TextBox1.TabIndex = 2
		Me.TextBox1.TabStop = False
		'
		'dBind_TiersSelected
		'
		Me.dBind_TiersSelected.DataSource = GetType(Global.Lordaren.InterServices.Objets.Tiers)
		'
		'TxtTiers1
		'
		Me.TxtTiers1.AllowedTiers = Lordaren.InterServices.Objets.TiersFilterMode.Agriculteur
		Me.TxtTiers1.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
		Me.TxtTiers1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TxtTiers1.Location = New System.Drawing.Point(67, 38)
		Me.TxtTiers1.MaxLength = 8
		Me.TxtTiers1.Name = "TxtTiers1"
		Me.TxtTiers1.Size = New System.Drawing.Size(103, 23)
		Me.TxtTiers1.TabIndex = 1
		'
		'Lbl_NumTiers
		'
		Me.Lbl_NumTiers.Location = New System.Drawing.Point(14, 39)
		Me.Lbl_NumTiers.Name = "Lbl_NumTiers"
		Me.Lbl_NumTiers.Size = New System.Drawing.Size(51, 20)
		Me.Lbl_NumTiers.TabIndex = 0
		Me.Lbl_NumTiers.Values.Text = "N° tiers"
		'
		'Btn_Fermer
		'
		Me.Btn_Fermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Btn_Fermer.Location = New System.Drawing.Point(548, 36)
		Me.Btn_Fermer.Name = "Btn_Fermer"
		Me.Btn_Fermer.Size = New System.Drawing.Size(70, 26)
		Me.Btn_Fermer.TabIndex = 4
		Me.Btn_Fermer.Values.DropDownArrowColor = System.Nullable(Of System.Drawing.Color).op_Implicit(System.Drawing.Color.Empty)
		Me.Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), System.Drawing.Image)
		Me.Btn_Fermer.Values.Text = "Fermer"
		'
		'dGrid_DemFact
		'
		Me.dGrid_DemFact.AllowUserToAddRows = False
		Me.dGrid_DemFact.AllowUserToDeleteRows = False
		Me.dGrid_DemFact.AllowUserToResizeRows = False
		DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
		DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(198, Byte), Integer))
		DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.White
		Me.dGrid_DemFact.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
		Me.dGrid_DemFact.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.dGrid_DemFact.AutoGenerateColumns = False
		Me.dGrid_DemFact.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.dGrid_DemFact.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_NumTiers, Me.Col_Nom, Me.Col_Commune, Me.Col_NumCompta})
		Me.dGrid_DemFact.DataSource = Me.dBind_Tiers
		Me.dGrid_DemFact.DisableContextMenu = False
		Me.dGrid_DemFact.DisableTopLeftMenu = False
		Me.dGrid_DemFact.Location = New System.Drawing.Point(4, 33)
		Me.dGrid_DemFact.MultiSelect = False
		Me.dGrid_DemFact.Name = "dGrid_DemFact"
		Me.dGrid_DemFact.ReadOnly = True
		Me.dGrid_DemFact.RowHeadersWidth = 20
		Me.dGrid_DemFact.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
		Me.dGrid_DemFact.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.dGrid_DemFact.Size = New System.Drawing.Size(615, 299)
		Me.dGrid_DemFact.TabIndex = 0
		'
		'Col_NumTiers
		'
		Me.Col_NumTiers.DataPropertyName = "IdentifiantTiers"
		DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		Me.Col_NumTiers.DefaultCellStyle = DataGridViewCellStyle5
		Me.Col_NumTiers.HeaderText = "N° tiers"
		Me.Col_NumTiers.Name = "Col_NumTiers"
		Me.Col_NumTiers.ReadOnly = True
		Me.Col_NumTiers.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
		Me.Col_NumTiers.ToolTipText = "N° du tiers"
		'
		'Col_Nom
		'
		Me.Col_Nom.DataPropertyName = "DenominationTiers"
		Me.Col_Nom.FillWeight = 200.0!
		Me.Col_Nom.HeaderText = "Nom"
		Me.Col_Nom.Name = "Col_Nom"
		Me.Col_Nom.ReadOnly = True
		Me.Col_Nom.Width = 200
		'
		'Col_Commune
		'
		Me.Col_Commune.DataPropertyName = "CommuneTiers"
		Me.Col_Commune.FillWeight = 150.0!
		Me.Col_Commune.HeaderText = "Commune"
		Me.Col_Commune.Name = "Col_Commune"
		Me.Col_Commune.ReadOnly = True
		Me.Col_Commune.Width = 150
		'
		'Col_NumCompta
		'
		Me.Col_NumCompta.DataPropertyName = "CodeOctagri"
		DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Col_NumCompta.DefaultCellStyle = DataGridViewCellStyle6
		Me.Col_NumCompta.FillWeight = 110.0!
		Me.Col_NumCompta.HeaderText = "Code Octagri"
		Me.Col_NumCompta.Name = "Col_NumCompta"
		Me.Col_NumCompta.ReadOnly = True
		Me.Col_NumCompta.Width = 110
		'
		'dBind_Tiers
		'
		Me.dBind_Tiers.AllowNew = False
		Me.dBind_Tiers.DataSource = GetType(Global.Lordaren.InterServices.Objets.Tiers)
		'
		'KryptonGroup1
		'
		Me.KryptonGroup1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.KryptonGroup1.Location = New System.Drawing.Point(0, 84)
		Me.KryptonGroup1.Name = "KryptonGroup1"
		'
		'KryptonGroup1.Panel
		'
		Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel1)
		Me.KryptonGroup1.Panel.Controls.Add(Me.Btn_Ajouter)
		Me.KryptonGroup1.Panel.Controls.Add(Me.Btn_Fermer)
		Me.KryptonGroup1.Panel.Controls.Add(Me.TextBox1)
		Me.KryptonGroup1.Panel.Controls.Add(Me.Lbl_NumTiers)
		Me.KryptonGroup1.Panel.Controls.Add(Me.TxtTiers1)
		Me.KryptonGroup1.Size = New System.Drawing.Size(629, 74)
		Me.KryptonGroup1.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
					Or Krypton.Toolkit.PaletteDrawBorders.Left) _
					Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
		Me.KryptonGroup1.StateCommon.Border.Rounding = 7.0!
		Me.KryptonGroup1.TabIndex = 2
		'
		'KryptonLabel1
		'
		Me.KryptonLabel1.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
		Me.KryptonLabel1.Location = New System.Drawing.Point(3, 3)
		Me.KryptonLabel1.Name = "KryptonLabel1"
		Me.KryptonLabel1.Size = New System.Drawing.Size(225, 29)
		Me.KryptonLabel1.TabIndex = 5
		Me.KryptonLabel1.Values.Text = "Ajout d'un tiers à la liste"
		'
		'KryptonGroup2
		'
		Me.KryptonGroup2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.KryptonGroup2.Location = New System.Drawing.Point(0, 164)
		Me.KryptonGroup2.Name = "KryptonGroup2"
		'
		'KryptonGroup2.Panel
		'
		Me.KryptonGroup2.Panel.Controls.Add(Me.KryptonLabel2)
		Me.KryptonGroup2.Panel.Controls.Add(Me.dGrid_DemFact)
		Me.KryptonGroup2.Size = New System.Drawing.Size(629, 348)
		Me.KryptonGroup2.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
					Or Krypton.Toolkit.PaletteDrawBorders.Left) _
					Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
		Me.KryptonGroup2.StateCommon.Border.Rounding = 7.0!
		Me.KryptonGroup2.TabIndex = 3
		'
		'KryptonLabel2
		'
		Me.KryptonLabel2.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
		Me.KryptonLabel2.Location = New System.Drawing.Point(3, 3)
		Me.KryptonLabel2.Name = "KryptonLabel2"
		Me.KryptonLabel2.Size = New System.Drawing.Size(308, 29)
		Me.KryptonLabel2.TabIndex = 6
		Me.KryptonLabel2.Values.Text = "Liste des tiers avec n° comptablité"
		'
		'RechNumCompta
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BanniereImage = CType(resources.GetObject("$this.BanniereImage"), System.Drawing.Image)
		Me.BanniereTexte = "Cette fenêtre permet, pour un liste de tiers, d'obtenir leus numéro comptabilit"& _
	"é. S'il n'y en pas, la colonne reste vide."
		Me.BanniereTitre = "Recherche des numéros comptablitité pour des tiers"
		Me.ClientSize = New System.Drawing.Size(629, 541)
		Me.Controls.Add(Me.KryptonGroup2)
		Me.Controls.Add(Me.KryptonGroup1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MinimumSize = New System.Drawing.Size(626, 569)
		Me.Name = "RechNumCompta"
		Me.ShowBanniere = True
		Me.ShowStatusStrip = True
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Facturation - Recherche des numéros comptabilité pour des tiers"
		Me.Controls.SetChildIndex(Me.KryptonGroup1, 0)
		Me.Controls.SetChildIndex(Me.KryptonGroup2, 0)
		CType(Me.dBind_TiersSelected, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TxtTiers1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dGrid_DemFact, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dBind_Tiers, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
		Me.KryptonGroup1.Panel.ResumeLayout(False)
		Me.KryptonGroup1.Panel.PerformLayout()
		CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).EndInit()
		Me.KryptonGroup2.Panel.ResumeLayout(False)
		Me.KryptonGroup2.Panel.PerformLayout()
		CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
	Private WithEvents dBind_Tiers As System.Windows.Forms.BindingSource
	Private WithEvents dGrid_DemFact As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
	Private WithEvents Lbl_NumTiers As Krypton.Toolkit.KryptonLabel
	Private WithEvents Col_DtEmission As System.Windows.Forms.DataGridViewTextBoxColumn
	Private WithEvents TextBox1 As Krypton.Toolkit.KryptonTextBox
	Private WithEvents TxtTiers1 As Lordaren.Winforms.KryptonToolkit.Controls.TiersSelector
	Private WithEvents Btn_Ajouter As Krypton.Toolkit.KryptonButton
	Private WithEvents dBind_TiersSelected As System.Windows.Forms.BindingSource
	Private WithEvents KryptonGroup1 As Krypton.Toolkit.KryptonGroup
	Private WithEvents KryptonLabel1 As Krypton.Toolkit.KryptonLabel
	Private WithEvents KryptonGroup2 As Krypton.Toolkit.KryptonGroup
	Private WithEvents KryptonLabel2 As Krypton.Toolkit.KryptonLabel
	Private WithEvents Col_NumTiers As System.Windows.Forms.DataGridViewTextBoxColumn
	Private WithEvents Col_Nom As System.Windows.Forms.DataGridViewTextBoxColumn
	Private WithEvents Col_Commune As System.Windows.Forms.DataGridViewTextBoxColumn
	Private WithEvents Col_NumCompta As System.Windows.Forms.DataGridViewTextBoxColumn
	End Class

End Namespace
