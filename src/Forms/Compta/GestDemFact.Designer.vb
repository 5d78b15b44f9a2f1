Namespace Forms.Compta
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GestDemFact

    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
    Private WithEvents dBind_Demandes As System.Windows.Forms.BindingSource
    Private WithEvents dGrid_DemFact As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Private WithEvents Txt_NbDemandes As Krypton.Toolkit.KryptonTextBox
    Private WithEvents Col_DtEmission As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents ucFactureMajDemFact As Lordaren.Facturation.Winforms.KryptonToolkit.Controls.CtlFactureMajDemFact
    Private WithEvents KryptonGroup1 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel1 As Krypton.Toolkit.KryptonLabel
    Private WithEvents KryptonGroup2 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel2 As Krypton.Toolkit.KryptonLabel
    Private WithEvents Lbl_NbDemandes As Krypton.Toolkit.KryptonLabel
    Private WithEvents ctlOrganisme As Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector
    Private WithEvents ctlAnnee As GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector
    Private WithEvents btnReloadOctagri As Krypton.Toolkit.KryptonButton
    Friend WithEvents colLibNumDemande As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLibelleTypeFacture As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDateCreation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDateValidation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCompte_Libelle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNombreFactures As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDateEcheance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDateReglement As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIconeTransmission As GallaTor.Winforms.KryptonToolkit.Controls.DataGridViewIconColumn
    Friend WithEvents colLibelleNombreCommandesOctagriValides As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIconeCommandesOctagriCompletes As GallaTor.Winforms.KryptonToolkit.Controls.DataGridViewIconColumn
    Friend WithEvents colNombreTitresRenseignes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIconeTitresCompletes As GallaTor.Winforms.KryptonToolkit.Controls.DataGridViewIconColumn

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GestDemFact))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Lbl_NbDemandes = New Krypton.Toolkit.KryptonLabel()
        Me.Btn_Fermer = New Krypton.Toolkit.KryptonButton()
        Me.Txt_NbDemandes = New Krypton.Toolkit.KryptonTextBox()
        Me.dGrid_DemFact = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
        Me.colLibNumDemande = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLibelleTypeFacture = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDateCreation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDateValidation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCompte_Libelle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNombreFactures = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDateEcheance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDateReglement = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIconeTransmission = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridViewIconColumn()
        Me.colLibelleNombreCommandesOctagriValides = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIconeCommandesOctagriCompletes = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridViewIconColumn()
        Me.colNombreTitresRenseignes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIconeTitresCompletes = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridViewIconColumn()
        Me.dBind_Demandes = New System.Windows.Forms.BindingSource(Me.components)
        Me.KryptonGroup1 = New Krypton.Toolkit.KryptonGroup()
        Me.btnReloadOctagri = New Krypton.Toolkit.KryptonButton()
        Me.ctlAnnee = New GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector()
        Me.ctlOrganisme = New Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector()
        Me.KryptonLabel1 = New Krypton.Toolkit.KryptonLabel()
        Me.KryptonGroup2 = New Krypton.Toolkit.KryptonGroup()
        Me.KryptonLabel2 = New Krypton.Toolkit.KryptonLabel()
        Me.ucFactureMajDemFact = New Lordaren.Facturation.Winforms.KryptonToolkit.Controls.CtlFactureMajDemFact()
        CType(Me.dGrid_DemFact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBind_Demandes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        CType(Me.ctlAnnee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctlOrganisme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup2.Panel.SuspendLayout()
        CType(Me.ucFactureMajDemFact, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Lbl_NbDemandes
        '
        Me.Lbl_NbDemandes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_NbDemandes.Location = New System.Drawing.Point(914, 9)
        Me.Lbl_NbDemandes.Name = "Lbl_NbDemandes"
        Me.Lbl_NbDemandes.Size = New System.Drawing.Size(102, 16)
        Me.Lbl_NbDemandes.TabIndex = 11
        Me.Lbl_NbDemandes.Values.Text = "Nb de demandes :"
        '
        'Btn_Fermer
        '
        Me.Btn_Fermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Fermer.Location = New System.Drawing.Point(1006, 27)
        Me.Btn_Fermer.Name = "Btn_Fermer"
        Me.Btn_Fermer.Size = New System.Drawing.Size(70, 26)
        Me.Btn_Fermer.TabIndex = 5
        Me.Btn_Fermer.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), System.Drawing.Image)
        Me.Btn_Fermer.Values.Text = "Fermer"
        '
        'Txt_NbDemandes
        '
        Me.Txt_NbDemandes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_NbDemandes.Location = New System.Drawing.Point(1022, 7)
        Me.Txt_NbDemandes.Name = "Txt_NbDemandes"
        Me.Txt_NbDemandes.ReadOnly = True
        Me.Txt_NbDemandes.Size = New System.Drawing.Size(49, 20)
        Me.Txt_NbDemandes.TabIndex = 12
        Me.Txt_NbDemandes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dGrid_DemFact
        '
        Me.dGrid_DemFact.AllowUserToAddRows = False
        Me.dGrid_DemFact.AllowUserToDeleteRows = False
        Me.dGrid_DemFact.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(198, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        Me.dGrid_DemFact.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dGrid_DemFact.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dGrid_DemFact.AutoGenerateColumns = False
        Me.dGrid_DemFact.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dGrid_DemFact.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colLibNumDemande, Me.colLibelleTypeFacture, Me.colDateCreation, Me.colDateValidation, Me.colCompte_Libelle, Me.colNombreFactures, Me.colDateEcheance, Me.colDateReglement, Me.colIconeTransmission, Me.colLibelleNombreCommandesOctagriValides, Me.colIconeCommandesOctagriCompletes, Me.colNombreTitresRenseignes, Me.colIconeTitresCompletes})
        Me.dGrid_DemFact.DataSource = Me.dBind_Demandes
        Me.dGrid_DemFact.DisableContextMenu = False
        Me.dGrid_DemFact.DisableTopLeftMenu = False
        Me.dGrid_DemFact.Location = New System.Drawing.Point(8, 33)
        Me.dGrid_DemFact.MultiSelect = False
        Me.dGrid_DemFact.Name = "dGrid_DemFact"
        Me.dGrid_DemFact.ReadOnly = True
        Me.dGrid_DemFact.RowHeadersWidth = 20
        Me.dGrid_DemFact.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dGrid_DemFact.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGrid_DemFact.Size = New System.Drawing.Size(1063, 182)
        Me.dGrid_DemFact.TabIndex = 0
        '
        'colLibNumDemande
        '
        Me.colLibNumDemande.DataPropertyName = "LibelleNumeroDemande"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colLibNumDemande.DefaultCellStyle = DataGridViewCellStyle2
        Me.colLibNumDemande.FillWeight = 50.0!
        Me.colLibNumDemande.Frozen = True
        Me.colLibNumDemande.HeaderText = "N°"
        Me.colLibNumDemande.Name = "colLibNumDemande"
        Me.colLibNumDemande.ReadOnly = True
        Me.colLibNumDemande.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colLibNumDemande.ToolTipText = "N° d'ordre de la demande"
        Me.colLibNumDemande.Width = 50
        '
        'colLibelleTypeFacture
        '
        Me.colLibelleTypeFacture.DataPropertyName = "LibelleTypeFacture"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colLibelleTypeFacture.DefaultCellStyle = DataGridViewCellStyle3
        Me.colLibelleTypeFacture.FillWeight = 65.0!
        Me.colLibelleTypeFacture.HeaderText = "Type"
        Me.colLibelleTypeFacture.Name = "colLibelleTypeFacture"
        Me.colLibelleTypeFacture.ReadOnly = True
        Me.colLibelleTypeFacture.Width = 65
        '
        'colDateCreation
        '
        Me.colDateCreation.DataPropertyName = "DateCreation"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colDateCreation.DefaultCellStyle = DataGridViewCellStyle4
        Me.colDateCreation.FillWeight = 80.0!
        Me.colDateCreation.HeaderText = "Dt. Créat."
        Me.colDateCreation.Name = "colDateCreation"
        Me.colDateCreation.ReadOnly = True
        Me.colDateCreation.Width = 80
        '
        'colDateValidation
        '
        Me.colDateValidation.DataPropertyName = "DateValidation"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colDateValidation.DefaultCellStyle = DataGridViewCellStyle5
        Me.colDateValidation.FillWeight = 80.0!
        Me.colDateValidation.HeaderText = "Dt. Valid."
        Me.colDateValidation.Name = "colDateValidation"
        Me.colDateValidation.ReadOnly = True
        Me.colDateValidation.Width = 80
        '
        'colCompte_Libelle
        '
        Me.colCompte_Libelle.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colCompte_Libelle.DataPropertyName = "LibelleObjet"
        Me.colCompte_Libelle.HeaderText = "Libellé"
        Me.colCompte_Libelle.Name = "colCompte_Libelle"
        Me.colCompte_Libelle.ReadOnly = True
        '
        'colNombreFactures
        '
        Me.colNombreFactures.DataPropertyName = "NombreFactures"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colNombreFactures.DefaultCellStyle = DataGridViewCellStyle6
        Me.colNombreFactures.FillWeight = 70.0!
        Me.colNombreFactures.HeaderText = "Nb. Fact."
        Me.colNombreFactures.Name = "colNombreFactures"
        Me.colNombreFactures.ReadOnly = True
        Me.colNombreFactures.Width = 70
        '
        'colDateEcheance
        '
        Me.colDateEcheance.DataPropertyName = "DateEcheance"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colDateEcheance.DefaultCellStyle = DataGridViewCellStyle7
        Me.colDateEcheance.FillWeight = 80.0!
        Me.colDateEcheance.HeaderText = "Dt. Ech."
        Me.colDateEcheance.Name = "colDateEcheance"
        Me.colDateEcheance.ReadOnly = True
        Me.colDateEcheance.ToolTipText = "Date Echange"
        Me.colDateEcheance.Width = 80
        '
        'colDateReglement
        '
        Me.colDateReglement.DataPropertyName = "DateReglement"
        Me.colDateReglement.FillWeight = 80.0!
        Me.colDateReglement.HeaderText = "Dt. Regl."
        Me.colDateReglement.Name = "colDateReglement"
        Me.colDateReglement.ReadOnly = True
        Me.colDateReglement.ToolTipText = "Date règlement"
        Me.colDateReglement.Width = 80
        '
        'colIconeTransmission
        '
        Me.colIconeTransmission.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colIconeTransmission.DataPropertyName = "IconeTransmission"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.NullValue = Nothing
        Me.colIconeTransmission.DefaultCellStyle = DataGridViewCellStyle8
        Me.colIconeTransmission.HeaderText = "Transmis"
        Me.colIconeTransmission.Name = "colIconeTransmission"
        Me.colIconeTransmission.ReadOnly = True
        Me.colIconeTransmission.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colIconeTransmission.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colIconeTransmission.ToolTipText = "Demande de facturation transmise"
        Me.colIconeTransmission.Width = 80
        '
        'colLibelleNombreCommandesOctagriValides
        '
        Me.colLibelleNombreCommandesOctagriValides.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colLibelleNombreCommandesOctagriValides.DataPropertyName = "LibelleNombreCommandesOctagriValides"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colLibelleNombreCommandesOctagriValides.DefaultCellStyle = DataGridViewCellStyle9
        Me.colLibelleNombreCommandesOctagriValides.HeaderText = "Nb Cde Octagri"
        Me.colLibelleNombreCommandesOctagriValides.Name = "colLibelleNombreCommandesOctagriValides"
        Me.colLibelleNombreCommandesOctagriValides.ReadOnly = True
        Me.colLibelleNombreCommandesOctagriValides.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colLibelleNombreCommandesOctagriValides.ToolTipText = "Nb Commandes Octagri"
        Me.colLibelleNombreCommandesOctagriValides.Width = 109
        '
        'colIconeCommandesOctagriCompletes
        '
        Me.colIconeCommandesOctagriCompletes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colIconeCommandesOctagriCompletes.DataPropertyName = "IconeCommandesOctagriCompletes"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.NullValue = Nothing
        Me.colIconeCommandesOctagriCompletes.DefaultCellStyle = DataGridViewCellStyle10
        Me.colIconeCommandesOctagriCompletes.HeaderText = "Cde Octagri OK"
        Me.colIconeCommandesOctagriCompletes.Name = "colIconeCommandesOctagriCompletes"
        Me.colIconeCommandesOctagriCompletes.ReadOnly = True
        Me.colIconeCommandesOctagriCompletes.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colIconeCommandesOctagriCompletes.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colIconeCommandesOctagriCompletes.ToolTipText = "Commande Octagri OK"
        Me.colIconeCommandesOctagriCompletes.Width = 111
        '
        'colNombreTitresRenseignes
        '
        Me.colNombreTitresRenseignes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colNombreTitresRenseignes.DataPropertyName = "NombreTitresRenseignes"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colNombreTitresRenseignes.DefaultCellStyle = DataGridViewCellStyle11
        Me.colNombreTitresRenseignes.HeaderText = "Nb Titres"
        Me.colNombreTitresRenseignes.Name = "colNombreTitresRenseignes"
        Me.colNombreTitresRenseignes.ReadOnly = True
        Me.colNombreTitresRenseignes.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colNombreTitresRenseignes.Width = 79
        '
        'colIconeTitresCompletes
        '
        Me.colIconeTitresCompletes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colIconeTitresCompletes.DataPropertyName = "IconeTitresCompletes"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.NullValue = Nothing
        Me.colIconeTitresCompletes.DefaultCellStyle = DataGridViewCellStyle12
        Me.colIconeTitresCompletes.HeaderText = "Titres OK"
        Me.colIconeTitresCompletes.Name = "colIconeTitresCompletes"
        Me.colIconeTitresCompletes.ReadOnly = True
        Me.colIconeTitresCompletes.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colIconeTitresCompletes.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colIconeTitresCompletes.Width = 81
        '
        'dBind_Demandes
        '
        Me.dBind_Demandes.AllowNew = False
        Me.dBind_Demandes.DataSource = GetType(Lordaren.Facturation.Objets.DemandeFacturation)
        '
        'KryptonGroup1
        '
        Me.KryptonGroup1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonGroup1.Location = New System.Drawing.Point(0, 6)
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.btnReloadOctagri)
        Me.KryptonGroup1.Panel.Controls.Add(Me.ctlAnnee)
        Me.KryptonGroup1.Panel.Controls.Add(Me.ctlOrganisme)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel1)
        Me.KryptonGroup1.Panel.Controls.Add(Me.Btn_Fermer)
        Me.KryptonGroup1.Size = New System.Drawing.Size(1086, 65)
        Me.KryptonGroup1.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonGroup1.StateCommon.Border.Rounding = 7.0!
        Me.KryptonGroup1.TabIndex = 5
        '
        'btnReloadOctagri
        '
        Me.btnReloadOctagri.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReloadOctagri.Enabled = False
        Me.btnReloadOctagri.Location = New System.Drawing.Point(882, 27)
        Me.btnReloadOctagri.Name = "btnReloadOctagri"
        Me.btnReloadOctagri.Size = New System.Drawing.Size(118, 26)
        Me.btnReloadOctagri.TabIndex = 14
        Me.btnReloadOctagri.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnReloadOctagri.Values.Text = "Recharger OCTAGRI"
        '
        'ctlAnnee
        '
        Me.ctlAnnee.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Standard
        Me.ctlAnnee.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlAnnee.Location = New System.Drawing.Point(409, 32)
        Me.ctlAnnee.Name = "ctlAnnee"
        Me.ctlAnnee.Size = New System.Drawing.Size(162, 19)
        Me.ctlAnnee.TabIndex = 13
        Me.ctlAnnee.Titre = "Exercice comptable"
        '
        'ctlOrganisme
        '
        Me.ctlOrganisme.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Standard
        Me.ctlOrganisme.DisplayMode = Lordaren.Winforms.KryptonToolkit.Controls.CtlOrganismeDisplayMode.Full
        Me.ctlOrganisme.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlOrganisme.LoadMode = Lordaren.Winforms.KryptonToolkit.Controls.CtlOrganismeLoadMode.AllowToLoadAndSelectNewOrNonUtilise
        Me.ctlOrganisme.Location = New System.Drawing.Point(9, 32)
        Me.ctlOrganisme.Name = "ctlOrganisme"
        Me.ctlOrganisme.Size = New System.Drawing.Size(394, 19)
        Me.ctlOrganisme.TabIndex = 12
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.LabelStyle = Krypton.Toolkit.LabelStyle.BoldPanel
        Me.KryptonLabel1.Location = New System.Drawing.Point(3, 3)
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.Size = New System.Drawing.Size(187, 24)
        Me.KryptonLabel1.TabIndex = 8
        Me.KryptonLabel1.Values.Text = "Paramètres généraux"
        '
        'KryptonGroup2
        '
        Me.KryptonGroup2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonGroup2.Location = New System.Drawing.Point(0, 77)
        Me.KryptonGroup2.Name = "KryptonGroup2"
        '
        'KryptonGroup2.Panel
        '
        Me.KryptonGroup2.Panel.Controls.Add(Me.Lbl_NbDemandes)
        Me.KryptonGroup2.Panel.Controls.Add(Me.Txt_NbDemandes)
        Me.KryptonGroup2.Panel.Controls.Add(Me.KryptonLabel2)
        Me.KryptonGroup2.Panel.Controls.Add(Me.dGrid_DemFact)
        Me.KryptonGroup2.Panel.Controls.Add(Me.ucFactureMajDemFact)
        Me.KryptonGroup2.Size = New System.Drawing.Size(1086, 448)
        Me.KryptonGroup2.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonGroup2.StateCommon.Border.Rounding = 7.0!
        Me.KryptonGroup2.TabIndex = 6
        '
        'KryptonLabel2
        '
        Me.KryptonLabel2.LabelStyle = Krypton.Toolkit.LabelStyle.BoldPanel
        Me.KryptonLabel2.Location = New System.Drawing.Point(3, 3)
        Me.KryptonLabel2.Name = "KryptonLabel2"
        Me.KryptonLabel2.Size = New System.Drawing.Size(289, 24)
        Me.KryptonLabel2.TabIndex = 9
        Me.KryptonLabel2.Values.Text = "Liste des demandes de facturation"
        '
        'ucFactureMajDemFact
        '
        Me.ucFactureMajDemFact.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucFactureMajDemFact.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Standard
        Me.ucFactureMajDemFact.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucFactureMajDemFact.Location = New System.Drawing.Point(7, 221)
        Me.ucFactureMajDemFact.MinimumSize = New System.Drawing.Size(725, 213)
        Me.ucFactureMajDemFact.Name = "ucFactureMajDemFact"
        Me.ucFactureMajDemFact.Size = New System.Drawing.Size(1067, 218)
        Me.ucFactureMajDemFact.TabIndex = 4
        '
        'GestDemFact
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1086, 550)
        Me.Controls.Add(Me.KryptonGroup2)
        Me.Controls.Add(Me.KryptonGroup1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(752, 562)
        Me.Name = "GestDemFact"
        Me.ShowStatusStrip = True
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Facturation - Gestion des demandes de facturation"
        Me.Controls.SetChildIndex(Me.KryptonGroup1, 0)
        Me.Controls.SetChildIndex(Me.KryptonGroup2, 0)
        CType(Me.dGrid_DemFact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBind_Demandes, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.ucFactureMajDemFact, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
