Namespace Forms.Compta
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial NotInheritable Class DetailTitres
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If

        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DetailTitres))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Btn_ViewDetail = New Krypton.Toolkit.KryptonButton()
        Me.Btn_Fermer = New Krypton.Toolkit.KryptonButton()
        Me.Btn_Annuler = New Krypton.Toolkit.KryptonButton()
        Me.Btn_Valider = New Krypton.Toolkit.KryptonButton()
        Me.dGrid_Factures = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
        Me.Col_LibelleNumeroTitre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_DateTitre = New Krypton.Toolkit.KryptonDataGridViewDateTimePickerColumn()
        Me.Col_LibelleAnneeTitre = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.dBindAnneeTitre = New System.Windows.Forms.BindingSource(Me.components)
        Me.Col_LibelleNumeroOrdre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LibelleAnnee = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_TotalTtc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_NumeroComptabiliteCA67 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_EditFormGrid_NumCheptel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_EditFormGrid_Nom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dBindFactures = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label1 = New Krypton.Toolkit.KryptonLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.grpListeFactures = New Krypton.Toolkit.KryptonGroup()
        Me.btnFillTitres = New Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel1 = New Krypton.Toolkit.KryptonLabel()
        Me.grpInfoSaisie = New Krypton.Toolkit.KryptonGroup()
        CType(Me.dGrid_Factures, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBindAnneeTitre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBindFactures, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpListeFactures, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpListeFactures.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpListeFactures.Panel.SuspendLayout()
        CType(Me.grpInfoSaisie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpInfoSaisie.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpInfoSaisie.Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_ViewDetail
        '
        Me.Btn_ViewDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_ViewDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_ViewDetail.Location = New System.Drawing.Point(6, 218)
        Me.Btn_ViewDetail.Name = "Btn_ViewDetail"
        Me.Btn_ViewDetail.Size = New System.Drawing.Size(215, 25)
        Me.Btn_ViewDetail.TabIndex = 2
        Me.Btn_ViewDetail.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_ViewDetail.Values.Image = CType(resources.GetObject("Btn_ViewDetail.Values.Image"), System.Drawing.Image)
        Me.Btn_ViewDetail.Values.Text = "Visualiser la facture sélectionnée"
        '
        'Btn_Fermer
        '
        Me.Btn_Fermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Fermer.Location = New System.Drawing.Point(713, 218)
        Me.Btn_Fermer.Name = "Btn_Fermer"
        Me.Btn_Fermer.Size = New System.Drawing.Size(70, 25)
        Me.Btn_Fermer.TabIndex = 6
        Me.Btn_Fermer.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), System.Drawing.Image)
        Me.Btn_Fermer.Values.Text = "Fermer"
        '
        'Btn_Annuler
        '
        Me.Btn_Annuler.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Annuler.Location = New System.Drawing.Point(361, 218)
        Me.Btn_Annuler.Name = "Btn_Annuler"
        Me.Btn_Annuler.Size = New System.Drawing.Size(165, 25)
        Me.Btn_Annuler.TabIndex = 4
        Me.Btn_Annuler.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Annuler.Values.Image = CType(resources.GetObject("Btn_Annuler.Values.Image"), System.Drawing.Image)
        Me.Btn_Annuler.Values.Text = "Annuler les modifications"
        '
        'Btn_Valider
        '
        Me.Btn_Valider.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Valider.Location = New System.Drawing.Point(532, 218)
        Me.Btn_Valider.Name = "Btn_Valider"
        Me.Btn_Valider.Size = New System.Drawing.Size(175, 25)
        Me.Btn_Valider.TabIndex = 5
        Me.Btn_Valider.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Valider.Values.Image = CType(resources.GetObject("Btn_Valider.Values.Image"), System.Drawing.Image)
        Me.Btn_Valider.Values.Text = "Valider les modifications"
        '
        'dGrid_Factures
        '
        Me.dGrid_Factures.AllowUserToAddRows = False
        Me.dGrid_Factures.AllowUserToDeleteRows = False
        Me.dGrid_Factures.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(198, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        Me.dGrid_Factures.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dGrid_Factures.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dGrid_Factures.AutoGenerateColumns = False
        Me.dGrid_Factures.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dGrid_Factures.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_LibelleNumeroTitre, Me.Col_DateTitre, Me.Col_LibelleAnneeTitre, Me.Col_LibelleNumeroOrdre, Me.LibelleAnnee, Me.Col_TotalTtc, Me.Col_NumeroComptabiliteCA67, Me.Col_EditFormGrid_NumCheptel, Me.Col_EditFormGrid_Nom})
        Me.dGrid_Factures.DataSource = Me.dBindFactures
        Me.dGrid_Factures.DisableContextMenu = False
        Me.dGrid_Factures.DisableTopLeftMenu = False
        Me.dGrid_Factures.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dGrid_Factures.Location = New System.Drawing.Point(5, 34)
        Me.dGrid_Factures.MultiSelect = False
        Me.dGrid_Factures.Name = "dGrid_Factures"
        Me.dGrid_Factures.RowHeadersWidth = 25
        Me.dGrid_Factures.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dGrid_Factures.Size = New System.Drawing.Size(777, 176)
        Me.dGrid_Factures.TabIndex = 1
        '
        'Col_LibelleNumeroTitre
        '
        Me.Col_LibelleNumeroTitre.DataPropertyName = "LibelleNumeroTitre"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.NullValue = "0"
        Me.Col_LibelleNumeroTitre.DefaultCellStyle = DataGridViewCellStyle13
        Me.Col_LibelleNumeroTitre.FillWeight = 60.0!
        Me.Col_LibelleNumeroTitre.HeaderText = "N° tit."
        Me.Col_LibelleNumeroTitre.MaxInputLength = 7
        Me.Col_LibelleNumeroTitre.Name = "Col_LibelleNumeroTitre"
        Me.Col_LibelleNumeroTitre.Width = 60
        '
        'Col_DateTitre
        '
        Me.Col_DateTitre.AutoShift = True
        Me.Col_DateTitre.CalendarTodayDate = New Date(2016, 7, 17, 0, 0, 0, 0)
        Me.Col_DateTitre.Checked = False
        Me.Col_DateTitre.CustomNullText = ""
        Me.Col_DateTitre.DataPropertyName = "DateTitreNullable"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.Format = "d"
        Me.Col_DateTitre.DefaultCellStyle = DataGridViewCellStyle14
        Me.Col_DateTitre.FillWeight = 80.0!
        Me.Col_DateTitre.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Col_DateTitre.HeaderText = "Dt. titre"
        Me.Col_DateTitre.Name = "Col_DateTitre"
        Me.Col_DateTitre.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Col_DateTitre.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Col_DateTitre.Width = 80
        '
        'Col_LibelleAnneeTitre
        '
        Me.Col_LibelleAnneeTitre.DataPropertyName = "CodeAnneeTitre"
        Me.Col_LibelleAnneeTitre.DataSource = Me.dBindAnneeTitre
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Col_LibelleAnneeTitre.DefaultCellStyle = DataGridViewCellStyle2
        Me.Col_LibelleAnneeTitre.DisplayMember = "Notation4Chiffres"
        Me.Col_LibelleAnneeTitre.FillWeight = 60.0!
        Me.Col_LibelleAnneeTitre.HeaderText = "An. tit."
        Me.Col_LibelleAnneeTitre.Name = "Col_LibelleAnneeTitre"
        Me.Col_LibelleAnneeTitre.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Col_LibelleAnneeTitre.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Col_LibelleAnneeTitre.ToolTipText = "Année du titre"
        Me.Col_LibelleAnneeTitre.ValueMember = "Notation2Chiffres"
        Me.Col_LibelleAnneeTitre.Width = 60
        '
        'dBindAnneeTitre
        '
        Me.dBindAnneeTitre.DataSource = GetType(GallaTor.Objets.References.Annee)
        '
        'Col_LibelleNumeroOrdre
        '
        Me.Col_LibelleNumeroOrdre.DataPropertyName = "LibelleNumeroOrdre"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Col_LibelleNumeroOrdre.DefaultCellStyle = DataGridViewCellStyle3
        Me.Col_LibelleNumeroOrdre.FillWeight = 50.0!
        Me.Col_LibelleNumeroOrdre.HeaderText = "N°"
        Me.Col_LibelleNumeroOrdre.Name = "Col_LibelleNumeroOrdre"
        Me.Col_LibelleNumeroOrdre.ReadOnly = True
        Me.Col_LibelleNumeroOrdre.ToolTipText = "N° de facture"
        Me.Col_LibelleNumeroOrdre.Width = 50
        '
        'LibelleAnnee
        '
        Me.LibelleAnnee.DataPropertyName = "LibelleAnnee"
        Me.LibelleAnnee.FillWeight = 40.0!
        Me.LibelleAnnee.HeaderText = "An."
        Me.LibelleAnnee.Name = "LibelleAnnee"
        Me.LibelleAnnee.ReadOnly = True
        Me.LibelleAnnee.ToolTipText = "Année de la facture"
        Me.LibelleAnnee.Width = 40
        '
        'Col_TotalTtc
        '
        Me.Col_TotalTtc.DataPropertyName = "LibelleTotalTtc"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Col_TotalTtc.DefaultCellStyle = DataGridViewCellStyle4
        Me.Col_TotalTtc.FillWeight = 60.0!
        Me.Col_TotalTtc.HeaderText = "Total"
        Me.Col_TotalTtc.Name = "Col_TotalTtc"
        Me.Col_TotalTtc.ReadOnly = True
        Me.Col_TotalTtc.Width = 60
        '
        'Col_NumeroComptabiliteCA67
        '
        Me.Col_NumeroComptabiliteCA67.DataPropertyName = "CodeOctagri"
        Me.Col_NumeroComptabiliteCA67.HeaderText = "Code Octagri"
        Me.Col_NumeroComptabiliteCA67.Name = "Col_NumeroComptabiliteCA67"
        Me.Col_NumeroComptabiliteCA67.ReadOnly = True
        '
        'Col_EditFormGrid_NumCheptel
        '
        Me.Col_EditFormGrid_NumCheptel.DataPropertyName = "IdentifiantTiers"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Col_EditFormGrid_NumCheptel.DefaultCellStyle = DataGridViewCellStyle5
        Me.Col_EditFormGrid_NumCheptel.FillWeight = 80.0!
        Me.Col_EditFormGrid_NumCheptel.HeaderText = "N° Tiers"
        Me.Col_EditFormGrid_NumCheptel.Name = "Col_EditFormGrid_NumCheptel"
        Me.Col_EditFormGrid_NumCheptel.ReadOnly = True
        Me.Col_EditFormGrid_NumCheptel.Width = 80
        '
        'Col_EditFormGrid_Nom
        '
        Me.Col_EditFormGrid_Nom.DataPropertyName = "Destinataire1"
        Me.Col_EditFormGrid_Nom.FillWeight = 170.0!
        Me.Col_EditFormGrid_Nom.HeaderText = "Nom"
        Me.Col_EditFormGrid_Nom.Name = "Col_EditFormGrid_Nom"
        Me.Col_EditFormGrid_Nom.ReadOnly = True
        Me.Col_EditFormGrid_Nom.Width = 170
        '
        'dBindFactures
        '
        Me.dBindFactures.AllowNew = False
        Me.dBindFactures.DataSource = GetType(Lordaren.Facturation.Objets.FactureMajTitre)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.SaddleBrown
        Me.Label1.LabelStyle = CType(11, Krypton.Toolkit.LabelStyle)
        Me.Label1.Location = New System.Drawing.Point(59, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(610, 86)
        Me.Label1.TabIndex = 3
        Me.Label1.Values.Text = resources.GetString("Label1.Values.Text")
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(53, 51)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'grpListeFactures
        '
        Me.grpListeFactures.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpListeFactures.Location = New System.Drawing.Point(0, 189)
        Me.grpListeFactures.Name = "grpListeFactures"
        '
        'grpListeFactures.Panel
        '
        Me.grpListeFactures.Panel.Controls.Add(Me.btnFillTitres)
        Me.grpListeFactures.Panel.Controls.Add(Me.KryptonLabel1)
        Me.grpListeFactures.Panel.Controls.Add(Me.Btn_ViewDetail)
        Me.grpListeFactures.Panel.Controls.Add(Me.dGrid_Factures)
        Me.grpListeFactures.Panel.Controls.Add(Me.Btn_Fermer)
        Me.grpListeFactures.Panel.Controls.Add(Me.Btn_Valider)
        Me.grpListeFactures.Panel.Controls.Add(Me.Btn_Annuler)
        Me.grpListeFactures.Size = New System.Drawing.Size(792, 257)
        Me.grpListeFactures.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.grpListeFactures.StateCommon.Border.Rounding = 7.0!
        Me.grpListeFactures.TabIndex = 5
        '
        'btnFillTitres
        '
        Me.btnFillTitres.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFillTitres.Location = New System.Drawing.Point(489, 3)
        Me.btnFillTitres.Name = "btnFillTitres"
        Me.btnFillTitres.Size = New System.Drawing.Size(293, 25)
        Me.btnFillTitres.TabIndex = 3
        Me.btnFillTitres.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnFillTitres.Values.Image = CType(resources.GetObject("btnFillTitres.Values.Image"), System.Drawing.Image)
        Me.btnFillTitres.Values.Text = "Charger automatiquement les numéros de titres"
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.LabelStyle = CType(4, Krypton.Toolkit.LabelStyle)
        Me.KryptonLabel1.Location = New System.Drawing.Point(3, 3)
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.Size = New System.Drawing.Size(163, 29)
        Me.KryptonLabel1.TabIndex = 0
        Me.KryptonLabel1.Values.Text = "Liste des factures"
        '
        'grpInfoSaisie
        '
        Me.grpInfoSaisie.GroupBackStyle = CType(22, Krypton.Toolkit.PaletteBackStyle)
        Me.grpInfoSaisie.GroupBorderStyle = CType(22, Krypton.Toolkit.PaletteBorderStyle)
        Me.grpInfoSaisie.Location = New System.Drawing.Point(0, 84)
        Me.grpInfoSaisie.Name = "grpInfoSaisie"
        '
        'grpInfoSaisie.Panel
        '
        Me.grpInfoSaisie.Panel.Controls.Add(Me.Label1)
        Me.grpInfoSaisie.Panel.Controls.Add(Me.PictureBox1)
        Me.grpInfoSaisie.Size = New System.Drawing.Size(792, 99)
        Me.grpInfoSaisie.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.grpInfoSaisie.StateCommon.Border.Rounding = 10.0!
        Me.grpInfoSaisie.TabIndex = 6
        '
        'DetailTitres
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BanniereImage = CType(resources.GetObject("$this.BanniereImage"), System.Drawing.Image)
        Me.BanniereTexte = "Complétez ou modifiez les 2 premières colonnes et cliquez sur valider pour enregi" &
    "strer les titres."
        Me.BanniereTitre = "Gestion des titres émis : {0}"
        Me.ClientSize = New System.Drawing.Size(792, 471)
        Me.Controls.Add(Me.grpInfoSaisie)
        Me.Controls.Add(Me.grpListeFactures)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(761, 450)
        Me.Name = "DetailTitres"
        Me.ShowBanniere = True
        Me.ShowStatusStrip = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "{0} - Gestion des titres"
        Me.Controls.SetChildIndex(Me.grpListeFactures, 0)
        Me.Controls.SetChildIndex(Me.grpInfoSaisie, 0)
        CType(Me.dGrid_Factures, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBindAnneeTitre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBindFactures, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpListeFactures.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpListeFactures.Panel.ResumeLayout(False)
        Me.grpListeFactures.Panel.PerformLayout()
        CType(Me.grpListeFactures, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpInfoSaisie.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpInfoSaisie.Panel.ResumeLayout(False)
        Me.grpInfoSaisie.Panel.PerformLayout()
        CType(Me.grpInfoSaisie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents dGrid_Factures As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Private WithEvents dBindFactures As System.Windows.Forms.BindingSource
    Private WithEvents Btn_Annuler As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Valider As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_ViewDetail As Krypton.Toolkit.KryptonButton
    Private WithEvents dBindAnneeTitre As Windows.Forms.BindingSource
    Private WithEvents Label1 As Krypton.Toolkit.KryptonLabel
    Private WithEvents PictureBox1 As Windows.Forms.PictureBox
    Private WithEvents grpListeFactures As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel1 As Krypton.Toolkit.KryptonLabel
    Private WithEvents grpInfoSaisie As Krypton.Toolkit.KryptonGroup
    Private WithEvents Col_LibelleNumeroTitre As Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Col_DateTitre As Krypton.Toolkit.KryptonDataGridViewDateTimePickerColumn
    Private WithEvents Col_LibelleAnneeTitre As Windows.Forms.DataGridViewComboBoxColumn
    Private WithEvents Col_LibelleNumeroOrdre As Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents LibelleAnnee As Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Col_TotalTtc As Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Col_NumeroComptabiliteCA67 As Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Col_EditFormGrid_NumCheptel As Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Col_EditFormGrid_Nom As Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents btnFillTitres As Krypton.Toolkit.KryptonButton

End Class
End Namespace
