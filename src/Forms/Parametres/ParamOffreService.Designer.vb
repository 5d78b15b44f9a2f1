Imports GallaTor.Extensions
Imports GallaTor.Windows
Imports GallaTor.Winforms

Namespace Forms.Parametres
Partial NotInheritable Class ParamOffreService
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ParamOffreService))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Annee = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Type = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Montant = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Btn_Fermer = New Krypton.Toolkit.KryptonButton()
        Me.dBind_Offres = New System.Windows.Forms.BindingSource(Me.components)
        Me.dBind_ModifOffreService = New System.Windows.Forms.BindingSource(Me.components)
        Me.KryptonGroup1 = New Krypton.Toolkit.KryptonGroup()
        Me.ctlOrg_Organisme = New Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector()
        Me.KryptonLabel1 = New Krypton.Toolkit.KryptonLabel()
        Me.KryptonGroup2 = New Krypton.Toolkit.KryptonGroup()
        Me.cmbTypeContrat = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        Me.txtIntitule = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Me.txtDetail = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Me.lblIdPrest = New Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel2 = New Krypton.Toolkit.KryptonLabel()
        Me.dGrid_Offres = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
        Me.colIntitule = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDetail = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTypeContrat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Btn_New = New Krypton.Toolkit.KryptonButton()
        Me.Btn_Effacer = New Krypton.Toolkit.KryptonButton()
        Me.Btn_Modifier = New Krypton.Toolkit.KryptonButton()
        Me.Btn_Supprimer = New Krypton.Toolkit.KryptonButton()
        Me.Btn_Ajouter = New Krypton.Toolkit.KryptonButton()
        CType(Me.dBind_Offres, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBind_ModifOffreService, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        CType(Me.ctlOrg_Organisme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup2.Panel.SuspendLayout()
        CType(Me.cmbTypeContrat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIntitule, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dGrid_Offres, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'Btn_Fermer
        '
        Me.Btn_Fermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Fermer.Location = New System.Drawing.Point(726, 28)
        Me.Btn_Fermer.Name = "Btn_Fermer"
        Me.Btn_Fermer.Size = New System.Drawing.Size(70, 30)
        Me.Btn_Fermer.TabIndex = 3
        Me.Btn_Fermer.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), System.Drawing.Image)
        Me.Btn_Fermer.Values.Text = "Fermer"
        '
        'dBind_Offres
        '
        Me.dBind_Offres.AllowNew = False
        Me.dBind_Offres.DataSource = GetType(Lordaren.Facturation.Objets.OffreService)
        '
        'dBind_ModifOffreService
        '
        Me.dBind_ModifOffreService.DataSource = GetType(Lordaren.Facturation.Objets.OffreService)
        '
        'KryptonGroup1
        '
        Me.KryptonGroup1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonGroup1.Location = New System.Drawing.Point(0, 87)
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.ctlOrg_Organisme)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel1)
        Me.KryptonGroup1.Panel.Controls.Add(Me.Btn_Fermer)
        Me.KryptonGroup1.Size = New System.Drawing.Size(812, 74)
        Me.KryptonGroup1.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonGroup1.StateCommon.Border.Rounding = 7.0!
        Me.KryptonGroup1.TabIndex = 0
        '
        'ctlOrg_Organisme
        '
        Me.ctlOrg_Organisme.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.OverrideBackStyle
        Me.ctlOrg_Organisme.DisplayMode = Lordaren.Winforms.KryptonToolkit.Controls.CtlOrganismeDisplayMode.SimpleChamps
        Me.ctlOrg_Organisme.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlOrg_Organisme.LoadMode = Lordaren.Winforms.KryptonToolkit.Controls.CtlOrganismeLoadMode.AllWhenNull
        Me.ctlOrg_Organisme.Location = New System.Drawing.Point(9, 33)
        Me.ctlOrg_Organisme.Name = "ctlOrg_Organisme"
        Me.ctlOrg_Organisme.Size = New System.Drawing.Size(693, 22)
        Me.ctlOrg_Organisme.TabIndex = 1
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        Me.KryptonLabel1.Location = New System.Drawing.Point(3, 3)
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.Size = New System.Drawing.Size(198, 29)
        Me.KryptonLabel1.TabIndex = 0
        Me.KryptonLabel1.Values.Text = "Paramètres généraux"
        '
        'KryptonGroup2
        '
        Me.KryptonGroup2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonGroup2.Location = New System.Drawing.Point(0, 167)
        Me.KryptonGroup2.Name = "KryptonGroup2"
        '
        'KryptonGroup2.Panel
        '
        Me.KryptonGroup2.Panel.Controls.Add(Me.cmbTypeContrat)
        Me.KryptonGroup2.Panel.Controls.Add(Me.txtIntitule)
        Me.KryptonGroup2.Panel.Controls.Add(Me.txtDetail)
        Me.KryptonGroup2.Panel.Controls.Add(Me.lblIdPrest)
        Me.KryptonGroup2.Panel.Controls.Add(Me.KryptonLabel2)
        Me.KryptonGroup2.Panel.Controls.Add(Me.dGrid_Offres)
        Me.KryptonGroup2.Panel.Controls.Add(Me.Btn_New)
        Me.KryptonGroup2.Panel.Controls.Add(Me.Btn_Effacer)
        Me.KryptonGroup2.Panel.Controls.Add(Me.Btn_Modifier)
        Me.KryptonGroup2.Panel.Controls.Add(Me.Btn_Supprimer)
        Me.KryptonGroup2.Panel.Controls.Add(Me.Btn_Ajouter)
        Me.KryptonGroup2.Size = New System.Drawing.Size(812, 383)
        Me.KryptonGroup2.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonGroup2.StateCommon.Border.Rounding = 7.0!
        Me.KryptonGroup2.TabIndex = 0
        '
        'cmbTypeContrat
        '
        Me.cmbTypeContrat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbTypeContrat.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.OverrideBackStyle
        Me.cmbTypeContrat.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.dBind_ModifOffreService, "TypeContrat", True))
        Me.cmbTypeContrat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTypeContrat.Location = New System.Drawing.Point(9, 266)
        Me.cmbTypeContrat.Name = "cmbTypeContrat"
        Me.cmbTypeContrat.Size = New System.Drawing.Size(238, 22)
        Me.cmbTypeContrat.TabIndex = 3
        Me.cmbTypeContrat.Titre = "Type de contrat"
        '
        'txtIntitule
        '
        Me.txtIntitule.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIntitule.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.OverrideBackStyle
        Me.txtIntitule.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBind_ModifOffreService, "Intitule", True))
        Me.txtIntitule.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIntitule.LabelText = "Intitulé"
        Me.txtIntitule.Location = New System.Drawing.Point(253, 266)
        Me.txtIntitule.MaxLength = 150
        Me.txtIntitule.Name = "txtIntitule"
        Me.txtIntitule.Size = New System.Drawing.Size(492, 22)
        Me.txtIntitule.TabIndex = 4
        Me.txtIntitule.TextBackColor = System.Drawing.Color.Empty
        '
        'txtDetail
        '
        Me.txtDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDetail.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.OverrideBackStyle
        Me.txtDetail.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBind_ModifOffreService, "Detail", True))
        Me.txtDetail.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDetail.LabelText = "Description"
        Me.txtDetail.Location = New System.Drawing.Point(9, 295)
        Me.txtDetail.MaxLength = 250
        Me.txtDetail.Multiline = True
        Me.txtDetail.Name = "txtDetail"
        Me.txtDetail.Size = New System.Drawing.Size(787, 42)
        Me.txtDetail.TabIndex = 6
        Me.txtDetail.TextBackColor = System.Drawing.Color.Empty
        '
        'lblIdPrest
        '
        Me.lblIdPrest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblIdPrest.Location = New System.Drawing.Point(750, 265)
        Me.lblIdPrest.Name = "lblIdPrest"
        Me.lblIdPrest.Size = New System.Drawing.Size(46, 20)
        Me.lblIdPrest.TabIndex = 5
        Me.lblIdPrest.Values.Text = "ID : {0}"
        '
        'KryptonLabel2
        '
        Me.KryptonLabel2.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        Me.KryptonLabel2.Location = New System.Drawing.Point(3, 3)
        Me.KryptonLabel2.Name = "KryptonLabel2"
        Me.KryptonLabel2.Size = New System.Drawing.Size(235, 29)
        Me.KryptonLabel2.TabIndex = 0
        Me.KryptonLabel2.Values.Text = "Liste des offres de service"
        '
        'dGrid_Offres
        '
        Me.dGrid_Offres.AllowUserToAddRows = False
        Me.dGrid_Offres.AllowUserToDeleteRows = False
        Me.dGrid_Offres.AllowUserToResizeColumns = False
        Me.dGrid_Offres.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(198, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        Me.dGrid_Offres.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dGrid_Offres.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dGrid_Offres.AutoGenerateColumns = False
        Me.dGrid_Offres.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dGrid_Offres.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dGrid_Offres.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colIntitule, Me.colDetail, Me.colTypeContrat})
        Me.dGrid_Offres.DataSource = Me.dBind_Offres
        Me.dGrid_Offres.DisableContextMenu = False
        Me.dGrid_Offres.DisableTopLeftMenu = False
        Me.dGrid_Offres.Location = New System.Drawing.Point(9, 34)
        Me.dGrid_Offres.Name = "dGrid_Offres"
        Me.dGrid_Offres.ReadOnly = True
        Me.dGrid_Offres.RowHeadersWidth = 20
        Me.dGrid_Offres.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dGrid_Offres.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGrid_Offres.Size = New System.Drawing.Size(787, 225)
        Me.dGrid_Offres.TabIndex = 1
        '
        'colIntitule
        '
        Me.colIntitule.DataPropertyName = "Intitule"
        Me.colIntitule.FillWeight = 50.0!
        Me.colIntitule.HeaderText = "Intitulé"
        Me.colIntitule.Name = "colIntitule"
        Me.colIntitule.ReadOnly = True
        '
        'colDetail
        '
        Me.colDetail.DataPropertyName = "Detail"
        Me.colDetail.FillWeight = 50.0!
        Me.colDetail.HeaderText = "Description"
        Me.colDetail.Name = "colDetail"
        Me.colDetail.ReadOnly = True
        '
        'colTypeContrat
        '
        Me.colTypeContrat.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colTypeContrat.DataPropertyName = "TypeContrat"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colTypeContrat.DefaultCellStyle = DataGridViewCellStyle2
        Me.colTypeContrat.HeaderText = "Type de contrat"
        Me.colTypeContrat.Name = "colTypeContrat"
        Me.colTypeContrat.ReadOnly = True
        Me.colTypeContrat.Width = 111
        '
        'Btn_New
        '
        Me.Btn_New.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_New.Location = New System.Drawing.Point(11, 344)
        Me.Btn_New.Name = "Btn_New"
        Me.Btn_New.Size = New System.Drawing.Size(83, 26)
        Me.Btn_New.TabIndex = 2
        Me.Btn_New.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_New.Values.Image = CType(resources.GetObject("Btn_New.Values.Image"), System.Drawing.Image)
        Me.Btn_New.Values.Text = "Nouveau"
        '
        'Btn_Effacer
        '
        Me.Btn_Effacer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_Effacer.Enabled = False
        Me.Btn_Effacer.Location = New System.Drawing.Point(100, 344)
        Me.Btn_Effacer.Name = "Btn_Effacer"
        Me.Btn_Effacer.Size = New System.Drawing.Size(94, 26)
        Me.Btn_Effacer.TabIndex = 9
        Me.Btn_Effacer.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Effacer.Values.Image = CType(resources.GetObject("Btn_Effacer.Values.Image"), System.Drawing.Image)
        Me.Btn_Effacer.Values.Text = "Réinitialiser"
        '
        'Btn_Modifier
        '
        Me.Btn_Modifier.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Modifier.Enabled = False
        Me.Btn_Modifier.Location = New System.Drawing.Point(600, 344)
        Me.Btn_Modifier.Name = "Btn_Modifier"
        Me.Btn_Modifier.Size = New System.Drawing.Size(95, 26)
        Me.Btn_Modifier.TabIndex = 8
        Me.Btn_Modifier.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Modifier.Values.Image = CType(resources.GetObject("Btn_Modifier.Values.Image"), System.Drawing.Image)
        Me.Btn_Modifier.Values.Text = "Modifier"
        '
        'Btn_Supprimer
        '
        Me.Btn_Supprimer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Supprimer.Enabled = False
        Me.Btn_Supprimer.Location = New System.Drawing.Point(701, 344)
        Me.Btn_Supprimer.Name = "Btn_Supprimer"
        Me.Btn_Supprimer.Size = New System.Drawing.Size(95, 26)
        Me.Btn_Supprimer.TabIndex = 10
        Me.Btn_Supprimer.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Supprimer.Values.Image = CType(resources.GetObject("Btn_Supprimer.Values.Image"), System.Drawing.Image)
        Me.Btn_Supprimer.Values.Text = "Supprimer"
        '
        'Btn_Ajouter
        '
        Me.Btn_Ajouter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Ajouter.Enabled = False
        Me.Btn_Ajouter.Location = New System.Drawing.Point(499, 344)
        Me.Btn_Ajouter.Name = "Btn_Ajouter"
        Me.Btn_Ajouter.Size = New System.Drawing.Size(95, 26)
        Me.Btn_Ajouter.TabIndex = 7
        Me.Btn_Ajouter.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Ajouter.Values.Image = CType(resources.GetObject("Btn_Ajouter.Values.Image"), System.Drawing.Image)
        Me.Btn_Ajouter.Values.Text = "Ajouter"
        '
        'ParamOffreService
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BanniereImage = CType(resources.GetObject("$this.BanniereImage"), System.Drawing.Image)
        Me.BanniereTexte = "Cet écran permet de gérer les offres de service d'un organisme."
        Me.BanniereTitre = "Offres de service"
        Me.ClientSize = New System.Drawing.Size(812, 587)
        Me.Controls.Add(Me.KryptonGroup1)
        Me.Controls.Add(Me.KryptonGroup2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(768, 576)
        Me.Name = "ParamOffreService"
        Me.ShowBanniere = True
        Me.ShowStatusStrip = True
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Facturation - Paramètres - Offres de service"
        Me.Controls.SetChildIndex(Me.KryptonGroup2, 0)
        Me.Controls.SetChildIndex(Me.KryptonGroup1, 0)
        CType(Me.dBind_Offres, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBind_ModifOffreService, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        Me.KryptonGroup1.Panel.PerformLayout()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlOrg_Organisme, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup2.Panel.ResumeLayout(False)
        Me.KryptonGroup2.Panel.PerformLayout()
        CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTypeContrat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIntitule, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dGrid_Offres, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents dBind_Offres As BindingSource
    Private WithEvents Annee As DataGridViewTextBoxColumn
    Private WithEvents Type As DataGridViewTextBoxColumn
    Private WithEvents Montant As DataGridViewTextBoxColumn
    Private WithEvents FactureHTDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Private WithEvents FactureTTCDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Private WithEvents FactureTVADataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Private WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Private WithEvents LibelleCourtStatutDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Private WithEvents LibelleTypeFactureDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Private WithEvents LibelleLongStatutDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Private WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Private WithEvents IDTypeArticleDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Private WithEvents CodeReferenceDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Private WithEvents CategorieDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
    Private WithEvents dBind_ModifOffreService As BindingSource
    Private WithEvents KryptonGroup1 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel1 As Krypton.Toolkit.KryptonLabel
    Private WithEvents ctlOrg_Organisme As Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector
    Private WithEvents KryptonGroup2 As Krypton.Toolkit.KryptonGroup
    Private WithEvents cmbTypeContrat As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Private WithEvents txtIntitule As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents txtDetail As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents lblIdPrest As Krypton.Toolkit.KryptonLabel
    Private WithEvents KryptonLabel2 As Krypton.Toolkit.KryptonLabel
    Private WithEvents dGrid_Offres As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Private WithEvents Btn_New As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Effacer As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Modifier As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Supprimer As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Ajouter As Krypton.Toolkit.KryptonButton
    Private WithEvents colIntitule As DataGridViewTextBoxColumn
    Private WithEvents colDetail As DataGridViewTextBoxColumn
    Private WithEvents colTypeContrat As DataGridViewTextBoxColumn
End Class
End Namespace
