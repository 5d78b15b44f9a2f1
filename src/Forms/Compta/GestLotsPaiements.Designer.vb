Namespace Forms.Compta
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class GestLotsPaiements
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
    Private WithEvents dBind_Lots As System.Windows.Forms.BindingSource
    Private WithEvents dGrid_Bordereaux As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Private WithEvents Col_DtEmission As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents KryptonGroup1 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel1 As Krypton.Toolkit.KryptonLabel
    Private WithEvents KryptonGroup2 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel2 As Krypton.Toolkit.KryptonLabel
    Private WithEvents ctlOrganisme As Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector
    Private WithEvents ctlAnnee As GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector
    Private WithEvents ucMajLotPaiements As Lordaren.Facturation.Winforms.KryptonToolkit.Controls.CtlFactureMajLotPaiements
    Private WithEvents Col_LibNumOrdre As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents colDateCreation As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Col_Libelle As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Col_Paiement_DtValidation As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Col_TotalTTC As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Col_NbPaiements As System.Windows.Forms.DataGridViewTextBoxColumn

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GestLotsPaiements))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Btn_Fermer = New Krypton.Toolkit.KryptonButton()
        Me.dGrid_Bordereaux = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
        Me.Col_LibNumOrdre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDateCreation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Libelle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Paiement_DtValidation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_TotalTTC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_NbPaiements = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dBind_Lots = New System.Windows.Forms.BindingSource(Me.components)
        Me.KryptonGroup1 = New Krypton.Toolkit.KryptonGroup()
        Me.ctlAnnee = New GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector()
        Me.ctlOrganisme = New Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector()
        Me.KryptonLabel1 = New Krypton.Toolkit.KryptonLabel()
        Me.KryptonGroup2 = New Krypton.Toolkit.KryptonGroup()
        Me.ucMajLotPaiements = New Lordaren.Facturation.Winforms.KryptonToolkit.Controls.CtlFactureMajLotPaiements()
        Me.KryptonLabel2 = New Krypton.Toolkit.KryptonLabel()
        CType(Me.dGrid_Bordereaux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBind_Lots, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        CType(Me.ctlAnnee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctlOrganisme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup2.Panel.SuspendLayout()
        CType(Me.ucMajLotPaiements, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Btn_Fermer
        '
        Me.Btn_Fermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Fermer.Location = New System.Drawing.Point(545, 30)
        Me.Btn_Fermer.Name = "Btn_Fermer"
        Me.Btn_Fermer.Size = New System.Drawing.Size(70, 26)
        Me.Btn_Fermer.TabIndex = 5
        Me.Btn_Fermer.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), System.Drawing.Image)
        Me.Btn_Fermer.Values.Text = "Fermer"
        '
        'dGrid_Bordereaux
        '
        Me.dGrid_Bordereaux.AllowUserToAddRows = False
        Me.dGrid_Bordereaux.AllowUserToDeleteRows = False
        Me.dGrid_Bordereaux.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(198, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.White
        Me.dGrid_Bordereaux.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dGrid_Bordereaux.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dGrid_Bordereaux.AutoGenerateColumns = False
        Me.dGrid_Bordereaux.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dGrid_Bordereaux.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_LibNumOrdre, Me.colDateCreation, Me.Col_Libelle, Me.Col_Paiement_DtValidation, Me.Col_TotalTTC, Me.Col_NbPaiements})
        Me.dGrid_Bordereaux.DataSource = Me.dBind_Lots
        Me.dGrid_Bordereaux.DisableContextMenu = False
        Me.dGrid_Bordereaux.DisableTopLeftMenu = False
        Me.dGrid_Bordereaux.Location = New System.Drawing.Point(3, 38)
        Me.dGrid_Bordereaux.MultiSelect = False
        Me.dGrid_Bordereaux.Name = "dGrid_Bordereaux"
        Me.dGrid_Bordereaux.ReadOnly = True
        Me.dGrid_Bordereaux.RowHeadersWidth = 20
        Me.dGrid_Bordereaux.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dGrid_Bordereaux.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGrid_Bordereaux.Size = New System.Drawing.Size(612, 135)
        Me.dGrid_Bordereaux.TabIndex = 0
        '
        'Col_LibNumOrdre
        '
        Me.Col_LibNumOrdre.DataPropertyName = "LibelleNumeroLot"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Col_LibNumOrdre.DefaultCellStyle = DataGridViewCellStyle5
        Me.Col_LibNumOrdre.FillWeight = 75.0!
        Me.Col_LibNumOrdre.Frozen = True
        Me.Col_LibNumOrdre.HeaderText = "N° ordre"
        Me.Col_LibNumOrdre.Name = "Col_LibNumOrdre"
        Me.Col_LibNumOrdre.ReadOnly = True
        Me.Col_LibNumOrdre.ToolTipText = "N° d'ordre du lot"
        Me.Col_LibNumOrdre.Width = 75
        '
        'colDateCreation
        '
        Me.colDateCreation.DataPropertyName = "DateCreation"
        Me.colDateCreation.HeaderText = "Créé le"
        Me.colDateCreation.Name = "colDateCreation"
        Me.colDateCreation.ReadOnly = True
        '
        'Col_Libelle
        '
        Me.Col_Libelle.DataPropertyName = "Libelle"
        Me.Col_Libelle.FillWeight = 180.0!
        Me.Col_Libelle.HeaderText = "Libelle"
        Me.Col_Libelle.Name = "Col_Libelle"
        Me.Col_Libelle.ReadOnly = True
        Me.Col_Libelle.Width = 180
        '
        'Col_Paiement_DtValidation
        '
        Me.Col_Paiement_DtValidation.DataPropertyName = "DateCompta"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Col_Paiement_DtValidation.DefaultCellStyle = DataGridViewCellStyle6
        Me.Col_Paiement_DtValidation.FillWeight = 85.0!
        Me.Col_Paiement_DtValidation.HeaderText = "Dt. valid."
        Me.Col_Paiement_DtValidation.Name = "Col_Paiement_DtValidation"
        Me.Col_Paiement_DtValidation.ReadOnly = True
        Me.Col_Paiement_DtValidation.Width = 85
        '
        'Col_TotalTTC
        '
        Me.Col_TotalTTC.DataPropertyName = "TotalTTC"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "C2"
        Me.Col_TotalTTC.DefaultCellStyle = DataGridViewCellStyle7
        Me.Col_TotalTTC.FillWeight = 80.0!
        Me.Col_TotalTTC.HeaderText = "Total TTC"
        Me.Col_TotalTTC.Name = "Col_TotalTTC"
        Me.Col_TotalTTC.ReadOnly = True
        Me.Col_TotalTTC.Width = 80
        '
        'Col_NbPaiements
        '
        Me.Col_NbPaiements.DataPropertyName = "NombrePaiements"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Col_NbPaiements.DefaultCellStyle = DataGridViewCellStyle8
        Me.Col_NbPaiements.FillWeight = 50.0!
        Me.Col_NbPaiements.HeaderText = "Nb. "
        Me.Col_NbPaiements.Name = "Col_NbPaiements"
        Me.Col_NbPaiements.ReadOnly = True
        Me.Col_NbPaiements.Width = 50
        '
        'dBind_Lots
        '
        Me.dBind_Lots.AllowNew = False
        Me.dBind_Lots.DataSource = GetType(Lordaren.Facturation.Objets.LotPaiements)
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
        Me.KryptonGroup1.Panel.Controls.Add(Me.ctlAnnee)
        Me.KryptonGroup1.Panel.Controls.Add(Me.ctlOrganisme)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel1)
        Me.KryptonGroup1.Panel.Controls.Add(Me.Btn_Fermer)
        Me.KryptonGroup1.Size = New System.Drawing.Size(625, 66)
        Me.KryptonGroup1.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonGroup1.StateCommon.Border.Rounding = 7.0!
        Me.KryptonGroup1.TabIndex = 4
        '
        'ctlAnnee
        '
        Me.ctlAnnee.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Me.ctlAnnee.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlAnnee.Location = New System.Drawing.Point(170, 33)
        Me.ctlAnnee.Name = "ctlAnnee"
        Me.ctlAnnee.Size = New System.Drawing.Size(168, 22)
        Me.ctlAnnee.TabIndex = 12
        Me.ctlAnnee.Titre = "Exercice comptable"
        '
        'ctlOrganisme
        '
        Me.ctlOrganisme.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Me.ctlOrganisme.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlOrganisme.LoadMode = Lordaren.Winforms.KryptonToolkit.Controls.CtlOrganismeLoadMode.Both
        Me.ctlOrganisme.Location = New System.Drawing.Point(7, 33)
        Me.ctlOrganisme.Name = "ctlOrganisme"
        Me.ctlOrganisme.Size = New System.Drawing.Size(147, 22)
        Me.ctlOrganisme.TabIndex = 11
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        Me.KryptonLabel1.Location = New System.Drawing.Point(3, 3)
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.Size = New System.Drawing.Size(198, 29)
        Me.KryptonLabel1.TabIndex = 8
        Me.KryptonLabel1.Values.Text = "Paramètres généraux"
        '
        'KryptonGroup2
        '
        Me.KryptonGroup2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonGroup2.Location = New System.Drawing.Point(0, 156)
        Me.KryptonGroup2.Name = "KryptonGroup2"
        '
        'KryptonGroup2.Panel
        '
        Me.KryptonGroup2.Panel.Controls.Add(Me.ucMajLotPaiements)
        Me.KryptonGroup2.Panel.Controls.Add(Me.KryptonLabel2)
        Me.KryptonGroup2.Panel.Controls.Add(Me.dGrid_Bordereaux)
        Me.KryptonGroup2.Size = New System.Drawing.Size(625, 355)
        Me.KryptonGroup2.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonGroup2.StateCommon.Border.Rounding = 7.0!
        Me.KryptonGroup2.TabIndex = 5
        '
        'ucMajLotPaiements
        '
        Me.ucMajLotPaiements.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucMajLotPaiements.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
        Me.ucMajLotPaiements.CodeAnnee = ""
        Me.ucMajLotPaiements.CodeOrganisme = ""
        Me.ucMajLotPaiements.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucMajLotPaiements.Location = New System.Drawing.Point(3, 179)
        Me.ucMajLotPaiements.Name = "ucMajLotPaiements"
        Me.ucMajLotPaiements.Size = New System.Drawing.Size(611, 167)
        Me.ucMajLotPaiements.TabIndex = 10
        '
        'KryptonLabel2
        '
        Me.KryptonLabel2.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        Me.KryptonLabel2.Location = New System.Drawing.Point(3, 3)
        Me.KryptonLabel2.Name = "KryptonLabel2"
        Me.KryptonLabel2.Size = New System.Drawing.Size(247, 29)
        Me.KryptonLabel2.TabIndex = 9
        Me.KryptonLabel2.Values.Text = "Liste des lots de paiements"
        '
        'GestLotsPaiements
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BanniereImage = CType(resources.GetObject("$this.BanniereImage"), System.Drawing.Image)
        Me.BanniereTexte = "Cette fenêtre permet de gérer les lots de paiements transmis à la comptabilité. D" & _
    "ouble-cliquez sur un des lots pour le modifier."
        Me.BanniereTitre = "Gestion des lots de paiements"
        Me.ClientSize = New System.Drawing.Size(625, 541)
        Me.Controls.Add(Me.KryptonGroup2)
        Me.Controls.Add(Me.KryptonGroup1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(620, 569)
        Me.Name = "GestLotsPaiements"
        Me.ShowBanniere = True
        Me.ShowStatusStrip = True
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Facturation - Gestion des lots de paiement"
        Me.Controls.SetChildIndex(Me.KryptonGroup1, 0)
        Me.Controls.SetChildIndex(Me.KryptonGroup2, 0)
        CType(Me.dGrid_Bordereaux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBind_Lots, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.ucMajLotPaiements, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
