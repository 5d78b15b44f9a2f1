Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlFactureMajDemFact
    Inherits GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlFactureMajDemFact))
        Me.Btn_Modifier = New Krypton.Toolkit.KryptonButton()
        Me.Txt_ModeTransmission = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Me.dBind_DemFact = New System.Windows.Forms.BindingSource(Me.components)
        Me.DtPick_DtTransmission = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
        Me.cmbEchPrelevement = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        Me.Txt_Observations = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Me.Txt_LibelleObjet = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Me.Btn_PrintAvisPrel = New Krypton.Toolkit.KryptonButton()
        Me.Txt_TypeFacture = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Me.Btn_Exporter = New Krypton.Toolkit.KryptonButton()
        Me.Btn_PrintFacSimile = New Krypton.Toolkit.KryptonButton()
        Me.Btn_MajTitres = New Krypton.Toolkit.KryptonButton()
        Me.Btn_ViewDetail = New Krypton.Toolkit.KryptonButton()
        Me.Btn_Imprimer = New Krypton.Toolkit.KryptonButton()
        Me.Btn_OterValidation = New Krypton.Toolkit.KryptonButton()
        Me.Btn_Valider = New Krypton.Toolkit.KryptonButton()
        Me.Lbl_IdDemFact = New Krypton.Toolkit.KryptonLabel()
        Me.DtPick_DtValidation = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
        Me.DtPick_DtCreation = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
        Me.Txt_NumDemande = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Me.Btn_Effacer = New Krypton.Toolkit.KryptonButton()
        Me.Btn_Supprimer = New Krypton.Toolkit.KryptonButton()
        Me.dial_Folder = New System.Windows.Forms.FolderBrowserDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.KryptonLabel1 = New Krypton.Toolkit.KryptonLabel()
        Me.txtTauxRemise = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Me.cmbRegroupementFactures = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        Me.Txt_UtilisateurTransmission = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Me.txtTotalTtc = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        CType(Me.Txt_ModeTransmission, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBind_DemFact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DtPick_DtTransmission, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEchPrelevement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Txt_Observations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Txt_LibelleObjet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Txt_TypeFacture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DtPick_DtValidation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DtPick_DtCreation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Txt_NumDemande, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTauxRemise, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbRegroupementFactures, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Txt_UtilisateurTransmission, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalTtc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Btn_Modifier
        '
        Me.Btn_Modifier.Location = New System.Drawing.Point(164, 149)
        Me.Btn_Modifier.Name = "Btn_Modifier"
        Me.Btn_Modifier.Size = New System.Drawing.Size(76, 26)
        Me.Btn_Modifier.TabIndex = 15
        Me.Btn_Modifier.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Me.Btn_Modifier.Values.Image = CType(resources.GetObject("Btn_Modifier.Values.Image"), System.Drawing.Image)
        Me.Btn_Modifier.Values.Text = "Modifier"
        '
        'Txt_ModeTransmission
        '
        Me.Txt_ModeTransmission.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_ModeTransmission.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBind_DemFact, "LibelleModeTransmission", True))
        Me.Txt_ModeTransmission.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_ModeTransmission.LabelText = "Format transmission"
        Me.Txt_ModeTransmission.Location = New System.Drawing.Point(555, 130)
        Me.Txt_ModeTransmission.MaxLength = 32767
        Me.Txt_ModeTransmission.Name = "Txt_ModeTransmission"
        Me.Txt_ModeTransmission.ReadOnly = True
        Me.Txt_ModeTransmission.Size = New System.Drawing.Size(311, 22)
        Me.Txt_ModeTransmission.TabIndex = 13
        Me.Txt_ModeTransmission.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Txt_ModeTransmission.TextBackColor = System.Drawing.Color.Empty
        '
        'dBind_DemFact
        '
        Me.dBind_DemFact.DataSource = GetType(Lordaren.Facturation.Objets.DemandeFacturation)
        '
        'DtPick_DtTransmission
        '
        Me.DtPick_DtTransmission.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DtPick_DtTransmission.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dBind_DemFact, "DateTransmission", True))
        Me.DtPick_DtTransmission.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtPick_DtTransmission.LabelText = "Tansmis le"
        Me.DtPick_DtTransmission.Location = New System.Drawing.Point(704, 84)
        Me.DtPick_DtTransmission.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.DtPick_DtTransmission.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.DtPick_DtTransmission.Name = "DtPick_DtTransmission"
        Me.DtPick_DtTransmission.ReadOnly = True
        Me.DtPick_DtTransmission.Size = New System.Drawing.Size(162, 21)
        Me.DtPick_DtTransmission.TabIndex = 11
        '
        'cmbEchPrelevement
        '
        Me.cmbEchPrelevement.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbEchPrelevement.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.dBind_DemFact, "DateEcheance", True))
        Me.cmbEchPrelevement.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEchPrelevement.Location = New System.Drawing.Point(161, 34)
        Me.cmbEchPrelevement.Name = "cmbEchPrelevement"
        Me.cmbEchPrelevement.Size = New System.Drawing.Size(548, 22)
        Me.cmbEchPrelevement.TabIndex = 6
        Me.cmbEchPrelevement.Titre = "Echéances pour prélèvement"
        '
        'Txt_Observations
        '
        Me.Txt_Observations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Observations.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBind_DemFact, "Observations", True))
        Me.Txt_Observations.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Observations.LabelText = "Observations"
        Me.Txt_Observations.Location = New System.Drawing.Point(7, 108)
        Me.Txt_Observations.MaxLength = 100
        Me.Txt_Observations.Multiline = True
        Me.Txt_Observations.Name = "Txt_Observations"
        Me.Txt_Observations.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Txt_Observations.Size = New System.Drawing.Size(542, 38)
        Me.Txt_Observations.TabIndex = 12
        Me.Txt_Observations.TextBackColor = System.Drawing.Color.Empty
        '
        'Txt_LibelleObjet
        '
        Me.Txt_LibelleObjet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_LibelleObjet.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_LibelleObjet.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBind_DemFact, "LibelleObjet", True))
        Me.Txt_LibelleObjet.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_LibelleObjet.LabelText = "Libelle pour factures ou prélèvements"
        Me.Txt_LibelleObjet.Location = New System.Drawing.Point(7, 59)
        Me.Txt_LibelleObjet.MaxLength = 100
        Me.Txt_LibelleObjet.Name = "Txt_LibelleObjet"
        Me.Txt_LibelleObjet.Size = New System.Drawing.Size(859, 22)
        Me.Txt_LibelleObjet.TabIndex = 8
        Me.Txt_LibelleObjet.TextBackColor = System.Drawing.Color.Empty
        '
        'Btn_PrintAvisPrel
        '
        Me.Btn_PrintAvisPrel.Location = New System.Drawing.Point(622, 181)
        Me.Btn_PrintAvisPrel.Name = "Btn_PrintAvisPrel"
        Me.Btn_PrintAvisPrel.Size = New System.Drawing.Size(149, 26)
        Me.Btn_PrintAvisPrel.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.Btn_PrintAvisPrel, "Imprimer l'avis de prélèvement")
        Me.Btn_PrintAvisPrel.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Me.Btn_PrintAvisPrel.Values.Image = CType(resources.GetObject("Btn_PrintAvisPrel.Values.Image"), System.Drawing.Image)
        Me.Btn_PrintAvisPrel.Values.Text = "Imprimer l'avis de prél."
        '
        'Txt_TypeFacture
        '
        Me.Txt_TypeFacture.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBind_DemFact, "LibelleTypeFacture", True))
        Me.Txt_TypeFacture.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TypeFacture.LabelText = "Type"
        Me.Txt_TypeFacture.Location = New System.Drawing.Point(668, 5)
        Me.Txt_TypeFacture.MaxLength = 32767
        Me.Txt_TypeFacture.Name = "Txt_TypeFacture"
        Me.Txt_TypeFacture.ReadOnly = True
        Me.Txt_TypeFacture.Size = New System.Drawing.Size(121, 22)
        Me.Txt_TypeFacture.TabIndex = 5
        Me.Txt_TypeFacture.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Txt_TypeFacture.TextBackColor = System.Drawing.Color.Empty
        '
        'Btn_Exporter
        '
        Me.Btn_Exporter.Location = New System.Drawing.Point(4, 181)
        Me.Btn_Exporter.Name = "Btn_Exporter"
        Me.Btn_Exporter.Size = New System.Drawing.Size(193, 26)
        Me.Btn_Exporter.TabIndex = 20
        Me.Btn_Exporter.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Me.Btn_Exporter.Values.Image = CType(resources.GetObject("Btn_Exporter.Values.Image"), System.Drawing.Image)
        Me.Btn_Exporter.Values.Text = "Créer un export XXXX"
        '
        'Btn_PrintFacSimile
        '
        Me.Btn_PrintFacSimile.Location = New System.Drawing.Point(486, 181)
        Me.Btn_PrintFacSimile.Name = "Btn_PrintFacSimile"
        Me.Btn_PrintFacSimile.Size = New System.Drawing.Size(130, 26)
        Me.Btn_PrintFacSimile.TabIndex = 23
        Me.Btn_PrintFacSimile.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Me.Btn_PrintFacSimile.Values.Image = CType(resources.GetObject("Btn_PrintFacSimile.Values.Image"), System.Drawing.Image)
        Me.Btn_PrintFacSimile.Values.Text = "Imprimer le détail"
        '
        'Btn_MajTitres
        '
        Me.Btn_MajTitres.Location = New System.Drawing.Point(352, 181)
        Me.Btn_MajTitres.Name = "Btn_MajTitres"
        Me.Btn_MajTitres.Size = New System.Drawing.Size(130, 26)
        Me.Btn_MajTitres.TabIndex = 22
        Me.Btn_MajTitres.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Me.Btn_MajTitres.Values.Image = CType(resources.GetObject("Btn_MajTitres.Values.Image"), System.Drawing.Image)
        Me.Btn_MajTitres.Values.Text = "Gestion des titres"
        '
        'Btn_ViewDetail
        '
        Me.Btn_ViewDetail.Enabled = False
        Me.Btn_ViewDetail.Location = New System.Drawing.Point(412, 149)
        Me.Btn_ViewDetail.Name = "Btn_ViewDetail"
        Me.Btn_ViewDetail.Size = New System.Drawing.Size(134, 26)
        Me.Btn_ViewDetail.TabIndex = 18
        Me.Btn_ViewDetail.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Me.Btn_ViewDetail.Values.Image = CType(resources.GetObject("Btn_ViewDetail.Values.Image"), System.Drawing.Image)
        Me.Btn_ViewDetail.Values.Text = "Détail des factures"
        '
        'Btn_Imprimer
        '
        Me.Btn_Imprimer.Location = New System.Drawing.Point(203, 181)
        Me.Btn_Imprimer.Name = "Btn_Imprimer"
        Me.Btn_Imprimer.Size = New System.Drawing.Size(145, 26)
        Me.Btn_Imprimer.TabIndex = 21
        Me.Btn_Imprimer.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Me.Btn_Imprimer.Values.Image = CType(resources.GetObject("Btn_Imprimer.Values.Image"), System.Drawing.Image)
        Me.Btn_Imprimer.Values.Text = "Imprimer la demande"
        '
        'Btn_OterValidation
        '
        Me.Btn_OterValidation.Location = New System.Drawing.Point(308, 149)
        Me.Btn_OterValidation.Name = "Btn_OterValidation"
        Me.Btn_OterValidation.Size = New System.Drawing.Size(102, 26)
        Me.Btn_OterValidation.TabIndex = 17
        Me.Btn_OterValidation.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Me.Btn_OterValidation.Values.Image = CType(resources.GetObject("Btn_OterValidation.Values.Image"), System.Drawing.Image)
        Me.Btn_OterValidation.Values.Text = "Oter la valid."
        '
        'Btn_Valider
        '
        Me.Btn_Valider.Location = New System.Drawing.Point(242, 149)
        Me.Btn_Valider.Name = "Btn_Valider"
        Me.Btn_Valider.Size = New System.Drawing.Size(64, 26)
        Me.Btn_Valider.TabIndex = 16
        Me.Btn_Valider.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Me.Btn_Valider.Values.Image = CType(resources.GetObject("Btn_Valider.Values.Image"), System.Drawing.Image)
        Me.Btn_Valider.Values.Text = "Valider"
        '
        'Lbl_IdDemFact
        '
        Me.Lbl_IdDemFact.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_IdDemFact.ForeColor = System.Drawing.Color.Purple
        Me.Lbl_IdDemFact.Location = New System.Drawing.Point(820, 7)
        Me.Lbl_IdDemFact.Name = "Lbl_IdDemFact"
        Me.Lbl_IdDemFact.Size = New System.Drawing.Size(46, 20)
        Me.Lbl_IdDemFact.TabIndex = 3
        Me.Lbl_IdDemFact.Values.Text = "ID : {0}"
        '
        'DtPick_DtValidation
        '
        Me.DtPick_DtValidation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DtPick_DtValidation.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dBind_DemFact, "DateValidation", True))
        Me.DtPick_DtValidation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtPick_DtValidation.LabelText = "Validé le"
        Me.DtPick_DtValidation.Location = New System.Drawing.Point(555, 84)
        Me.DtPick_DtValidation.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.DtPick_DtValidation.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.DtPick_DtValidation.Name = "DtPick_DtValidation"
        Me.DtPick_DtValidation.ReadOnly = True
        Me.DtPick_DtValidation.Size = New System.Drawing.Size(143, 21)
        Me.DtPick_DtValidation.TabIndex = 10
        '
        'DtPick_DtCreation
        '
        Me.DtPick_DtCreation.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dBind_DemFact, "DateCreation", True))
        Me.DtPick_DtCreation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtPick_DtCreation.LabelText = "créé le"
        Me.DtPick_DtCreation.Location = New System.Drawing.Point(538, 6)
        Me.DtPick_DtCreation.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.DtPick_DtCreation.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.DtPick_DtCreation.Name = "DtPick_DtCreation"
        Me.DtPick_DtCreation.ReadOnly = True
        Me.DtPick_DtCreation.Size = New System.Drawing.Size(124, 21)
        Me.DtPick_DtCreation.TabIndex = 2
        '
        'Txt_NumDemande
        '
        Me.Txt_NumDemande.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBind_DemFact, "LibelleNumeroDemande", True))
        Me.Txt_NumDemande.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_NumDemande.LabelText = "N° d'ordre"
        Me.Txt_NumDemande.Location = New System.Drawing.Point(429, 6)
        Me.Txt_NumDemande.MaxLength = 32767
        Me.Txt_NumDemande.Name = "Txt_NumDemande"
        Me.Txt_NumDemande.ReadOnly = True
        Me.Txt_NumDemande.Size = New System.Drawing.Size(107, 22)
        Me.Txt_NumDemande.TabIndex = 1
        Me.Txt_NumDemande.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Txt_NumDemande.TextBackColor = System.Drawing.Color.Empty
        '
        'Btn_Effacer
        '
        Me.Btn_Effacer.Enabled = False
        Me.Btn_Effacer.Location = New System.Drawing.Point(96, 149)
        Me.Btn_Effacer.Name = "Btn_Effacer"
        Me.Btn_Effacer.Size = New System.Drawing.Size(66, 26)
        Me.Btn_Effacer.TabIndex = 14
        Me.Btn_Effacer.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Me.Btn_Effacer.Values.Image = CType(resources.GetObject("Btn_Effacer.Values.Image"), System.Drawing.Image)
        Me.Btn_Effacer.Values.Text = "Effacer"
        '
        'Btn_Supprimer
        '
        Me.Btn_Supprimer.Enabled = False
        Me.Btn_Supprimer.Location = New System.Drawing.Point(4, 149)
        Me.Btn_Supprimer.Name = "Btn_Supprimer"
        Me.Btn_Supprimer.Size = New System.Drawing.Size(90, 26)
        Me.Btn_Supprimer.TabIndex = 19
        Me.Btn_Supprimer.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Me.Btn_Supprimer.Values.Image = CType(resources.GetObject("Btn_Supprimer.Values.Image"), System.Drawing.Image)
        Me.Btn_Supprimer.Values.Text = "Supprimer"
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        Me.KryptonLabel1.Location = New System.Drawing.Point(3, 3)
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.Size = New System.Drawing.Size(461, 29)
        Me.KryptonLabel1.TabIndex = 0
        Me.KryptonLabel1.Values.Text = "Saisie / Modification d'une demande de facturation"
        '
        'txtTauxRemise
        '
        Me.txtTauxRemise.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTauxRemise.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBind_DemFact, "TauxRemiseMaximumFactures", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "P2"))
        Me.txtTauxRemise.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTauxRemise.LabelText = "Tx remise max."
        Me.txtTauxRemise.Location = New System.Drawing.Point(716, 34)
        Me.txtTauxRemise.MaxLength = 32767
        Me.txtTauxRemise.Name = "txtTauxRemise"
        Me.txtTauxRemise.ReadOnly = True
        Me.txtTauxRemise.Size = New System.Drawing.Size(150, 22)
        Me.txtTauxRemise.TabIndex = 7
        Me.txtTauxRemise.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTauxRemise.TextBackColor = System.Drawing.Color.Empty
        '
        'cmbRegroupementFactures
        '
        Me.cmbRegroupementFactures.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbRegroupementFactures.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.dBind_DemFact, "ModeRegroupementFactures", True))
        Me.cmbRegroupementFactures.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRegroupementFactures.Location = New System.Drawing.Point(7, 84)
        Me.cmbRegroupementFactures.Name = "cmbRegroupementFactures"
        Me.cmbRegroupementFactures.Size = New System.Drawing.Size(542, 22)
        Me.cmbRegroupementFactures.TabIndex = 9
        Me.cmbRegroupementFactures.Titre = "Regroupement factures"
        '
        'Txt_UtilisateurTransmission
        '
        Me.Txt_UtilisateurTransmission.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_UtilisateurTransmission.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBind_DemFact, "UtilisateurTransmission", True))
        Me.Txt_UtilisateurTransmission.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_UtilisateurTransmission.LabelText = "Par"
        Me.Txt_UtilisateurTransmission.Location = New System.Drawing.Point(555, 106)
        Me.Txt_UtilisateurTransmission.MaxLength = 32767
        Me.Txt_UtilisateurTransmission.Name = "Txt_UtilisateurTransmission"
        Me.Txt_UtilisateurTransmission.ReadOnly = True
        Me.Txt_UtilisateurTransmission.Size = New System.Drawing.Size(311, 22)
        Me.Txt_UtilisateurTransmission.TabIndex = 25
        Me.Txt_UtilisateurTransmission.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Txt_UtilisateurTransmission.TextBackColor = System.Drawing.Color.Empty
        '
        'txtTotalTtc
        '
        Me.txtTotalTtc.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBind_DemFact, "LibelleTotalTtc", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtTotalTtc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalTtc.LabelText = "Total TTC"
        Me.txtTotalTtc.Location = New System.Drawing.Point(8, 33)
        Me.txtTotalTtc.MaxLength = 32767
        Me.txtTotalTtc.Name = "txtTotalTtc"
        Me.txtTotalTtc.ReadOnly = True
        Me.txtTotalTtc.Size = New System.Drawing.Size(147, 22)
        Me.txtTotalTtc.TabIndex = 26
        Me.txtTotalTtc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalTtc.TextBackColor = System.Drawing.Color.Empty
        '
        'CtlFactureMajDemFact
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtTotalTtc)
        Me.Controls.Add(Me.Txt_UtilisateurTransmission)
        Me.Controls.Add(Me.cmbRegroupementFactures)
        Me.Controls.Add(Me.txtTauxRemise)
        Me.Controls.Add(Me.KryptonLabel1)
        Me.Controls.Add(Me.Btn_Modifier)
        Me.Controls.Add(Me.Txt_ModeTransmission)
        Me.Controls.Add(Me.DtPick_DtTransmission)
        Me.Controls.Add(Me.cmbEchPrelevement)
        Me.Controls.Add(Me.Txt_Observations)
        Me.Controls.Add(Me.Txt_LibelleObjet)
        Me.Controls.Add(Me.Btn_PrintAvisPrel)
        Me.Controls.Add(Me.Txt_TypeFacture)
        Me.Controls.Add(Me.Btn_Exporter)
        Me.Controls.Add(Me.Btn_PrintFacSimile)
        Me.Controls.Add(Me.Btn_MajTitres)
        Me.Controls.Add(Me.Btn_ViewDetail)
        Me.Controls.Add(Me.Btn_Imprimer)
        Me.Controls.Add(Me.Btn_OterValidation)
        Me.Controls.Add(Me.Btn_Valider)
        Me.Controls.Add(Me.Lbl_IdDemFact)
        Me.Controls.Add(Me.DtPick_DtValidation)
        Me.Controls.Add(Me.DtPick_DtCreation)
        Me.Controls.Add(Me.Txt_NumDemande)
        Me.Controls.Add(Me.Btn_Effacer)
        Me.Controls.Add(Me.Btn_Supprimer)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(878, 213)
        Me.Name = "CtlFactureMajDemFact"
        Me.Size = New System.Drawing.Size(878, 213)
        CType(Me.Txt_ModeTransmission, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBind_DemFact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DtPick_DtTransmission, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEchPrelevement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Txt_Observations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Txt_LibelleObjet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Txt_TypeFacture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DtPick_DtValidation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DtPick_DtCreation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Txt_NumDemande, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTauxRemise, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbRegroupementFactures, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Txt_UtilisateurTransmission, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalTtc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Btn_Effacer As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Supprimer As Krypton.Toolkit.KryptonButton
    Private WithEvents dBind_DemFact As System.Windows.Forms.BindingSource
    Private WithEvents DtPick_DtCreation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents Txt_NumDemande As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents DtPick_DtValidation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents Lbl_IdDemFact As Krypton.Toolkit.KryptonLabel
    Private WithEvents Btn_OterValidation As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Valider As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Imprimer As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_ViewDetail As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_MajTitres As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_PrintFacSimile As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Exporter As Krypton.Toolkit.KryptonButton
    Private WithEvents dial_Folder As System.Windows.Forms.FolderBrowserDialog
    Private WithEvents Txt_TypeFacture As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents Btn_PrintAvisPrel As Krypton.Toolkit.KryptonButton
    Private WithEvents Txt_Observations As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents Txt_LibelleObjet As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents cmbEchPrelevement As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Private WithEvents Txt_ModeTransmission As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents DtPick_DtTransmission As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private WithEvents Btn_Modifier As Krypton.Toolkit.KryptonButton
    Private WithEvents KryptonLabel1 As Krypton.Toolkit.KryptonLabel
    Private WithEvents txtTauxRemise As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents cmbRegroupementFactures As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Private WithEvents Txt_UtilisateurTransmission As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents txtTotalTtc As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox

End Class
End Namespace
