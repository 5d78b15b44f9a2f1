Namespace Forms.Commandes
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class LotCommandes
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LotCommandes))
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Btn_Fermer = New Krypton.Toolkit.KryptonButton()
        Me.dGrid_Lots = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
        Me.Col_LibelleNumeroLot = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_LibelleTypeLot = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_ReferenceExterne = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_DateCreation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dBindLots = New System.Windows.Forms.BindingSource(Me.components)
        Me.KryptonGroup1 = New Krypton.Toolkit.KryptonGroup()
        Me.KryptonLabel2 = New Krypton.Toolkit.KryptonLabel()
        Me.Ctl_MajLotCde = New Lordaren.Facturation.Winforms.KryptonToolkit.Controls.CtlMajLotCde()
        Me.KryptonGroup2 = New Krypton.Toolkit.KryptonGroup()
        Me.ctlAnnee = New GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector()
        Me.ctlOrganisme = New Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector()
        Me.KryptonLabel1 = New Krypton.Toolkit.KryptonLabel()
        CType(Me.dGrid_Lots, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBindLots, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        CType(Me.Ctl_MajLotCde, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup2.Panel.SuspendLayout()
        CType(Me.ctlAnnee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctlOrganisme, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Btn_Fermer
        '
        Me.Btn_Fermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Fermer.Location = New System.Drawing.Point(494, 494)
        Me.Btn_Fermer.Name = "Btn_Fermer"
        Me.Btn_Fermer.Size = New System.Drawing.Size(70, 26)
        Me.Btn_Fermer.TabIndex = 5
        Me.Btn_Fermer.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), System.Drawing.Image)
        Me.Btn_Fermer.Values.Text = "Fermer"
        '
        'dGrid_Lots
        '
        Me.dGrid_Lots.AllowUserToAddRows = False
        Me.dGrid_Lots.AllowUserToDeleteRows = False
        Me.dGrid_Lots.AllowUserToResizeColumns = False
        Me.dGrid_Lots.AllowUserToResizeRows = False
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(198, Byte), Integer))
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.White
        Me.dGrid_Lots.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.dGrid_Lots.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dGrid_Lots.AutoGenerateColumns = False
        Me.dGrid_Lots.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dGrid_Lots.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_LibelleNumeroLot, Me.Col_LibelleTypeLot, Me.Col_ReferenceExterne, Me.Col_DateCreation})
        Me.dGrid_Lots.DataSource = Me.dBindLots
        Me.dGrid_Lots.DisableContextMenu = False
        Me.dGrid_Lots.DisableTopLeftMenu = False
        Me.dGrid_Lots.Location = New System.Drawing.Point(3, 38)
        Me.dGrid_Lots.Name = "dGrid_Lots"
        Me.dGrid_Lots.RowHeadersWidth = 20
        Me.dGrid_Lots.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dGrid_Lots.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGrid_Lots.Size = New System.Drawing.Size(560, 161)
        Me.dGrid_Lots.TabIndex = 0
        '
        'Col_LibelleNumeroLot
        '
        Me.Col_LibelleNumeroLot.DataPropertyName = "LibelleNumeroLot"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Col_LibelleNumeroLot.DefaultCellStyle = DataGridViewCellStyle11
        Me.Col_LibelleNumeroLot.FillWeight = 60.0!
        Me.Col_LibelleNumeroLot.HeaderText = "N° Lot"
        Me.Col_LibelleNumeroLot.Name = "Col_LibelleNumeroLot"
        Me.Col_LibelleNumeroLot.ReadOnly = True
        Me.Col_LibelleNumeroLot.Width = 60
        '
        'Col_LibelleTypeLot
        '
        Me.Col_LibelleTypeLot.DataPropertyName = "LibelleCategorieLot"
        Me.Col_LibelleTypeLot.FillWeight = 150.0!
        Me.Col_LibelleTypeLot.HeaderText = "Type"
        Me.Col_LibelleTypeLot.Name = "Col_LibelleTypeLot"
        Me.Col_LibelleTypeLot.ReadOnly = True
        Me.Col_LibelleTypeLot.Width = 150
        '
        'Col_ReferenceExterne
        '
        Me.Col_ReferenceExterne.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Col_ReferenceExterne.DataPropertyName = "ReferenceExterne"
        Me.Col_ReferenceExterne.HeaderText = "Ref. Ext."
        Me.Col_ReferenceExterne.Name = "Col_ReferenceExterne"
        Me.Col_ReferenceExterne.ReadOnly = True
        '
        'Col_DateCreation
        '
        Me.Col_DateCreation.DataPropertyName = "DateCreation"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Col_DateCreation.DefaultCellStyle = DataGridViewCellStyle12
        Me.Col_DateCreation.FillWeight = 90.0!
        Me.Col_DateCreation.HeaderText = "Dt. Création"
        Me.Col_DateCreation.Name = "Col_DateCreation"
        Me.Col_DateCreation.ReadOnly = True
        Me.Col_DateCreation.Width = 90
        '
        'dBindLots
        '
        Me.dBindLots.DataSource = GetType(Lordaren.Facturation.Objets.LotCde)
        '
        'KryptonGroup1
        '
        Me.KryptonGroup1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonGroup1.Location = New System.Drawing.Point(0, 128)
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.dGrid_Lots)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel2)
        Me.KryptonGroup1.Panel.Controls.Add(Me.Ctl_MajLotCde)
        Me.KryptonGroup1.Size = New System.Drawing.Size(572, 360)
        Me.KryptonGroup1.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonGroup1.StateCommon.Border.Rounding = 7.0!
        Me.KryptonGroup1.TabIndex = 7
        '
        'KryptonLabel2
        '
        Me.KryptonLabel2.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        Me.KryptonLabel2.Location = New System.Drawing.Point(3, 3)
        Me.KryptonLabel2.Name = "KryptonLabel2"
        Me.KryptonLabel2.Size = New System.Drawing.Size(237, 24)
        Me.KryptonLabel2.TabIndex = 22
        Me.KryptonLabel2.Values.Text = "Liste des lots de commande"
        '
        'Ctl_MajLotCde
        '
        Me.Ctl_MajLotCde.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Inherit
        Me.Ctl_MajLotCde.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Ctl_MajLotCde.Location = New System.Drawing.Point(0, 205)
        Me.Ctl_MajLotCde.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Ctl_MajLotCde.Name = "Ctl_MajLotCde"
        Me.Ctl_MajLotCde.Size = New System.Drawing.Size(566, 149)
        Me.Ctl_MajLotCde.TabIndex = 6
        '
        'KryptonGroup2
        '
        Me.KryptonGroup2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonGroup2.Location = New System.Drawing.Point(0, 84)
        Me.KryptonGroup2.Name = "KryptonGroup2"
        '
        'KryptonGroup2.Panel
        '
        Me.KryptonGroup2.Panel.Controls.Add(Me.ctlAnnee)
        Me.KryptonGroup2.Panel.Controls.Add(Me.ctlOrganisme)
        Me.KryptonGroup2.Panel.Controls.Add(Me.KryptonLabel1)
        Me.KryptonGroup2.Size = New System.Drawing.Size(572, 38)
        Me.KryptonGroup2.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonGroup2.StateCommon.Border.Rounding = 7.0!
        Me.KryptonGroup2.TabIndex = 8
        '
        'ctlAnnee
        '
        Me.ctlAnnee.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlAnnee.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Inherit
        Me.ctlAnnee.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlAnnee.Location = New System.Drawing.Point(435, 6)
        Me.ctlAnnee.Name = "ctlAnnee"
        Me.ctlAnnee.Size = New System.Drawing.Size(119, 19)
        Me.ctlAnnee.TabIndex = 23
        Me.ctlAnnee.Titre = "Campagne"
        '
        'ctlOrganisme
        '
        Me.ctlOrganisme.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlOrganisme.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Inherit
        Me.ctlOrganisme.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlOrganisme.LoadMode = Lordaren.Winforms.KryptonToolkit.Controls.CtlOrganismeLoadMode.Emetteurs
        Me.ctlOrganisme.Location = New System.Drawing.Point(282, 6)
        Me.ctlOrganisme.Name = "ctlOrganisme"
        Me.ctlOrganisme.Size = New System.Drawing.Size(147, 22)
        Me.ctlOrganisme.TabIndex = 22
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        Me.KryptonLabel1.Location = New System.Drawing.Point(3, 3)
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.Size = New System.Drawing.Size(88, 24)
        Me.KryptonLabel1.TabIndex = 21
        Me.KryptonLabel1.Values.Text = "Sélection"
        '
        'LotCommandes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BanniereImage = CType(resources.GetObject("$this.BanniereImage"), System.Drawing.Image)
        Me.BanniereTexte = "Cette fenêtre vous permet de visualiser, modifier, supprimer ou imprimer des les " &
    "lots de commandes. Double-cliquez sur un lot pour le sélectionner."
        Me.BanniereTitre = "Gestion des lots de commandes"
        Me.ClientSize = New System.Drawing.Size(572, 545)
        Me.Controls.Add(Me.KryptonGroup2)
        Me.Controls.Add(Me.KryptonGroup1)
        Me.Controls.Add(Me.Btn_Fermer)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(514, 560)
        Me.Name = "LotCommandes"
        Me.ShowBanniere = True
        Me.ShowStatusStrip = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Commande - Gestion des lots de commandes"
        Me.Controls.SetChildIndex(Me.Btn_Fermer, 0)
        Me.Controls.SetChildIndex(Me.KryptonGroup1, 0)
        Me.Controls.SetChildIndex(Me.KryptonGroup2, 0)
        CType(Me.dGrid_Lots, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBindLots, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        Me.KryptonGroup1.Panel.PerformLayout()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ctl_MajLotCde, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup2.Panel.ResumeLayout(False)
        Me.KryptonGroup2.Panel.PerformLayout()
        CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlAnnee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlOrganisme, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
    Private WithEvents dBindLots As System.Windows.Forms.BindingSource
    Private WithEvents dGrid_Lots As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Private WithEvents Ctl_MajLotCde As Lordaren.Facturation.Winforms.KryptonToolkit.Controls.CtlMajLotCde
    Private WithEvents KryptonGroup1 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonGroup2 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel2 As Krypton.Toolkit.KryptonLabel
    Private WithEvents KryptonLabel1 As Krypton.Toolkit.KryptonLabel
    Private WithEvents ctlAnnee As GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector
    Private WithEvents ctlOrganisme As Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector
    Private WithEvents Col_LibelleNumeroLot As DataGridViewTextBoxColumn
    Private WithEvents Col_LibelleTypeLot As DataGridViewTextBoxColumn
    Private WithEvents Col_ReferenceExterne As DataGridViewTextBoxColumn
    Private WithEvents Col_DateCreation As DataGridViewTextBoxColumn
End Class
End Namespace
