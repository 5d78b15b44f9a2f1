Imports System.ComponentModel
Imports GallaTor.Winforms.KryptonToolkit.Forms
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.CompteTiers
Imports Lordaren.Winforms.KryptonToolkit.Controls
Imports Krypton.Toolkit
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Controls

Namespace Forms.Commandes

    Partial Class MajCommande
        Inherits BaseForm

        'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
        'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
        'Ne la modifiez pas à l'aide de l'éditeur de code.
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MajCommande))
            Me.spl_Main = New Krypton.Toolkit.KryptonSplitContainer()
            Me.hgr_Annulation = New Krypton.Toolkit.KryptonHeaderGroup()
            Me.txtMotifAnnulation = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
            Me.dBindCommande = New System.Windows.Forms.BindingSource(Me.components)
            Me.txtUserAnnulation = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
            Me.txtDtAnnulation = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
            Me.Ck_Annule = New Krypton.Toolkit.KryptonCheckBox()
            Me.Btn_Fermer = New Krypton.Toolkit.KryptonButton()
            Me.Btn_ValiderNew = New Krypton.Toolkit.KryptonButton()
            Me.Btn_Valider = New Krypton.Toolkit.KryptonButton()
            Me.hgr_CommandeFabricant = New Krypton.Toolkit.KryptonHeaderGroup()
            Me.lblDateBonFabricant = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
            Me.cmbFabricant = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
            Me.Btn_ImprimerCdeFabricant = New Krypton.Toolkit.KryptonButton()
            Me.hgr_TypeCommande = New Krypton.Toolkit.KryptonHeaderGroup()
            Me.lbl_InfoRemise = New Krypton.Toolkit.KryptonLabel()
            Me.lblDateRecu = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
            Me.txtDetailPaiement = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
            Me.Btn_ImprimerRecu = New Krypton.Toolkit.KryptonButton()
            Me.cmbTypePaiement = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
            Me.cmbTypeFacture = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
            Me.hgr_Tiers = New Krypton.Toolkit.KryptonHeaderGroup()
            Me.ctlDetenteur = New Lordaren.Winforms.KryptonToolkit.Controls.TiersDetenteurSelector()
            Me.Lbl_CoordCheptelSelect = New Krypton.Toolkit.KryptonWrapLabel()
            Me.SelectTiers = New Lordaren.Winforms.KryptonToolkit.Controls.TiersSelector()
            Me.hgr_Commentaire = New Krypton.Toolkit.KryptonHeaderGroup()
            Me.Txt_Commentaire = New Krypton.Toolkit.KryptonTextBox()
            Me.hgr_ParamGeneraux = New Krypton.Toolkit.KryptonHeaderGroup()
            Me.txtNumRemiseExceptionnelle = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDecimalTextBox()
            Me.btnVoirFacture = New Krypton.Toolkit.KryptonButton()
            Me.LblDateRealisationPrestation = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
            Me.lblDateValeur = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
            Me.txtNumLotCommande = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
            Me.txtNumCommande = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
            Me.ctlPeriode = New Lordaren.Facturation.Winforms.KryptonToolkit.Controls.PeriodeSelector()
            Me.txtSecteurCL = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
            Me.ctlOrganisme = New Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector()
            Me.ctlAnnee = New GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector()
            Me.hgr_Articles = New Krypton.Toolkit.KryptonHeaderGroup()
            Me.btn_Reinitialiser = New Krypton.Toolkit.ButtonSpecHeaderGroup()
            Me.pan_Total = New Krypton.Toolkit.KryptonPanel()
            Me.lblDtLettreAnomalie = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
            Me.Btn_PrintAnomalieCheque = New Krypton.Toolkit.KryptonButton()
            Me.Lbl_AvertNonModifiable = New System.Windows.Forms.Label()
            Me.Tbl_Total = New System.Windows.Forms.TableLayoutPanel()
            Me.Label5 = New Krypton.Toolkit.KryptonLabel()
            Me.Label6 = New Krypton.Toolkit.KryptonLabel()
            Me.Label2 = New Krypton.Toolkit.KryptonLabel()
            Me.Label3 = New Krypton.Toolkit.KryptonLabel()
            Me.Label4 = New Krypton.Toolkit.KryptonLabel()
            Me.Label1 = New Krypton.Toolkit.KryptonLabel()
            Me.Lbl_PasDeBC = New System.Windows.Forms.Label()
            CType(Me.spl_Main, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.spl_Main.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.spl_Main.Panel1.SuspendLayout()
            CType(Me.spl_Main.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.spl_Main.Panel2.SuspendLayout()
            CType(Me.hgr_Annulation, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.hgr_Annulation.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.hgr_Annulation.Panel.SuspendLayout()
            CType(Me.txtMotifAnnulation, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.dBindCommande, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.txtUserAnnulation, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.txtDtAnnulation, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.hgr_CommandeFabricant, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.hgr_CommandeFabricant.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.hgr_CommandeFabricant.Panel.SuspendLayout()
            CType(Me.lblDateBonFabricant, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.cmbFabricant, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.hgr_TypeCommande, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.hgr_TypeCommande.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.hgr_TypeCommande.Panel.SuspendLayout()
            CType(Me.lblDateRecu, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.txtDetailPaiement, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.cmbTypePaiement, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.cmbTypeFacture, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.hgr_Tiers, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.hgr_Tiers.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.hgr_Tiers.Panel.SuspendLayout()
            CType(Me.ctlDetenteur, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.SelectTiers, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.hgr_Commentaire, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.hgr_Commentaire.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.hgr_Commentaire.Panel.SuspendLayout()
            CType(Me.hgr_ParamGeneraux, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.hgr_ParamGeneraux.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.hgr_ParamGeneraux.Panel.SuspendLayout()
            CType(Me.txtNumRemiseExceptionnelle, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.LblDateRealisationPrestation, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.lblDateValeur, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.txtNumLotCommande, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.txtNumCommande, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.ctlPeriode, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.txtSecteurCL, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.ctlOrganisme, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.ctlAnnee, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.hgr_Articles, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.hgr_Articles.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.pan_Total, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.pan_Total.SuspendLayout()
            CType(Me.lblDtLettreAnomalie, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Tbl_Total.SuspendLayout()
            Me.SuspendLayout()
            '
            'spl_Main
            '
            Me.spl_Main.Dock = System.Windows.Forms.DockStyle.Fill
            Me.spl_Main.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
            Me.spl_Main.IsSplitterFixed = True
            Me.spl_Main.Location = New System.Drawing.Point(0, 0)
            Me.spl_Main.Name = "spl_Main"
            '
            'spl_Main.Panel1
            '
            Me.spl_Main.Panel1.Controls.Add(Me.hgr_Annulation)
            Me.spl_Main.Panel1.Controls.Add(Me.Btn_Fermer)
            Me.spl_Main.Panel1.Controls.Add(Me.Btn_ValiderNew)
            Me.spl_Main.Panel1.Controls.Add(Me.Btn_Valider)
            Me.spl_Main.Panel1.Controls.Add(Me.hgr_CommandeFabricant)
            Me.spl_Main.Panel1.Controls.Add(Me.hgr_TypeCommande)
            Me.spl_Main.Panel1.Controls.Add(Me.hgr_Tiers)
            Me.spl_Main.Panel1.Controls.Add(Me.hgr_Commentaire)
            Me.spl_Main.Panel1.Controls.Add(Me.hgr_ParamGeneraux)
            '
            'spl_Main.Panel2
            '
            Me.spl_Main.Panel2.Controls.Add(Me.hgr_Articles)
            Me.spl_Main.Panel2.Controls.Add(Me.pan_Total)
            Me.spl_Main.Panel2.Controls.Add(Me.Lbl_PasDeBC)
            Me.spl_Main.Size = New System.Drawing.Size(914, 697)
            Me.spl_Main.SplitterDistance = 380
            Me.spl_Main.TabIndex = 2
            '
            'hgr_Annulation
            '
            Me.hgr_Annulation.Dock = System.Windows.Forms.DockStyle.Top
            Me.hgr_Annulation.HeaderVisibleSecondary = False
            Me.hgr_Annulation.Location = New System.Drawing.Point(0, 572)
            Me.hgr_Annulation.Name = "hgr_Annulation"
            '
            'hgr_Annulation.Panel
            '
            Me.hgr_Annulation.Panel.Controls.Add(Me.txtMotifAnnulation)
            Me.hgr_Annulation.Panel.Controls.Add(Me.txtUserAnnulation)
            Me.hgr_Annulation.Panel.Controls.Add(Me.txtDtAnnulation)
            Me.hgr_Annulation.Panel.Controls.Add(Me.Ck_Annule)
            Me.hgr_Annulation.Size = New System.Drawing.Size(380, 84)
            Me.hgr_Annulation.TabIndex = 5
            Me.hgr_Annulation.ValuesPrimary.Heading = "Annulation"
            Me.hgr_Annulation.ValuesPrimary.Image = CType(resources.GetObject("hgr_Annulation.ValuesPrimary.Image"), System.Drawing.Image)
            '
            'txtMotifAnnulation
            '
            Me.txtMotifAnnulation.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
            Me.txtMotifAnnulation.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindCommande, "FactureMotifAnnulation", True))
            Me.txtMotifAnnulation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.txtMotifAnnulation.LabelText = "Motif"
            Me.txtMotifAnnulation.Location = New System.Drawing.Point(4, 30)
            Me.txtMotifAnnulation.MaxLength = 32767
            Me.txtMotifAnnulation.Name = "txtMotifAnnulation"
            Me.txtMotifAnnulation.Size = New System.Drawing.Size(369, 19)
            Me.txtMotifAnnulation.TabIndex = 3
            Me.txtMotifAnnulation.TextBackColor = System.Drawing.Color.Empty
            '
            'dBindCommande
            '
            Me.dBindCommande.DataSource = GetType(Lordaren.Facturation.Objets.Commande)
            '
            'txtUserAnnulation
            '
            Me.txtUserAnnulation.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
            Me.txtUserAnnulation.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindCommande, "FactureUserAnnulation", True))
            Me.txtUserAnnulation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.txtUserAnnulation.LabelText = "par"
            Me.txtUserAnnulation.Location = New System.Drawing.Point(211, 3)
            Me.txtUserAnnulation.MaxLength = 32767
            Me.txtUserAnnulation.Name = "txtUserAnnulation"
            Me.txtUserAnnulation.Size = New System.Drawing.Size(162, 19)
            Me.txtUserAnnulation.TabIndex = 2
            Me.txtUserAnnulation.TextBackColor = System.Drawing.Color.Empty
            Me.txtUserAnnulation.TextEnabled = False
            '
            'txtDtAnnulation
            '
            Me.txtDtAnnulation.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
            Me.txtDtAnnulation.DataBindings.Add(New System.Windows.Forms.Binding("ValueNullable", Me.dBindCommande, "FactureDateAnnulation", True))
            Me.txtDtAnnulation.DateEnabled = False
            Me.txtDtAnnulation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.txtDtAnnulation.LabelText = "Cotisation annulée"
            Me.txtDtAnnulation.Location = New System.Drawing.Point(120, 3)
            Me.txtDtAnnulation.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
            Me.txtDtAnnulation.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
            Me.txtDtAnnulation.Name = "txtDtAnnulation"
            Me.txtDtAnnulation.ShowLabel = False
            Me.txtDtAnnulation.Size = New System.Drawing.Size(82, 18)
            Me.txtDtAnnulation.TabIndex = 1
            '
            'Ck_Annule
            '
            Me.Ck_Annule.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.dBindCommande, "FactureAnnule", True))
            Me.Ck_Annule.Location = New System.Drawing.Point(4, 3)
            Me.Ck_Annule.Name = "Ck_Annule"
            Me.Ck_Annule.Size = New System.Drawing.Size(118, 16)
            Me.Ck_Annule.TabIndex = 0
            Me.Ck_Annule.Values.Text = "Prestation annulée"
            '
            'Btn_Fermer
            '
            Me.Btn_Fermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
            Me.Btn_Fermer.Location = New System.Drawing.Point(304, 662)
            Me.Btn_Fermer.Name = "Btn_Fermer"
            Me.Btn_Fermer.Size = New System.Drawing.Size(70, 26)
            Me.Btn_Fermer.TabIndex = 8
            Me.Btn_Fermer.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
            Me.Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), System.Drawing.Image)
            Me.Btn_Fermer.Values.Text = "Fermer"
            '
            'Btn_ValiderNew
            '
            Me.Btn_ValiderNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
            Me.Btn_ValiderNew.Location = New System.Drawing.Point(72, 662)
            Me.Btn_ValiderNew.Name = "Btn_ValiderNew"
            Me.Btn_ValiderNew.Size = New System.Drawing.Size(131, 26)
            Me.Btn_ValiderNew.TabIndex = 7
            Me.Btn_ValiderNew.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
            Me.Btn_ValiderNew.Values.Image = CType(resources.GetObject("Btn_ValiderNew.Values.Image"), System.Drawing.Image)
            Me.Btn_ValiderNew.Values.Text = "Valider et nouveau"
            '
            'Btn_Valider
            '
            Me.Btn_Valider.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
            Me.Btn_Valider.Location = New System.Drawing.Point(2, 662)
            Me.Btn_Valider.Name = "Btn_Valider"
            Me.Btn_Valider.Size = New System.Drawing.Size(64, 26)
            Me.Btn_Valider.TabIndex = 6
            Me.Btn_Valider.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
            Me.Btn_Valider.Values.Image = CType(resources.GetObject("Btn_Valider.Values.Image"), System.Drawing.Image)
            Me.Btn_Valider.Values.Text = "Valider"
            '
            'hgr_CommandeFabricant
            '
            Me.hgr_CommandeFabricant.Dock = System.Windows.Forms.DockStyle.Top
            Me.hgr_CommandeFabricant.HeaderVisibleSecondary = False
            Me.hgr_CommandeFabricant.Location = New System.Drawing.Point(0, 477)
            Me.hgr_CommandeFabricant.Name = "hgr_CommandeFabricant"
            '
            'hgr_CommandeFabricant.Panel
            '
            Me.hgr_CommandeFabricant.Panel.Controls.Add(Me.lblDateBonFabricant)
            Me.hgr_CommandeFabricant.Panel.Controls.Add(Me.cmbFabricant)
            Me.hgr_CommandeFabricant.Panel.Controls.Add(Me.Btn_ImprimerCdeFabricant)
            Me.hgr_CommandeFabricant.Size = New System.Drawing.Size(380, 95)
            Me.hgr_CommandeFabricant.TabIndex = 4
            Me.hgr_CommandeFabricant.ValuesPrimary.Heading = "Bon de commande au fabricant"
            Me.hgr_CommandeFabricant.ValuesPrimary.Image = CType(resources.GetObject("hgr_CommandeFabricant.ValuesPrimary.Image"), System.Drawing.Image)
            '
            'lblDateBonFabricant
            '
            Me.lblDateBonFabricant.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
            Me.lblDateBonFabricant.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dBindCommande, "DateEditionBonFabricant", True))
            Me.lblDateBonFabricant.DateEnabled = False
            Me.lblDateBonFabricant.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.lblDateBonFabricant.LabelText = "Dt. envoi"
            Me.lblDateBonFabricant.Location = New System.Drawing.Point(5, 6)
            Me.lblDateBonFabricant.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
            Me.lblDateBonFabricant.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
            Me.lblDateBonFabricant.Name = "lblDateBonFabricant"
            Me.lblDateBonFabricant.Size = New System.Drawing.Size(138, 18)
            Me.lblDateBonFabricant.TabIndex = 0
            '
            'cmbFabricant
            '
            Me.cmbFabricant.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
            Me.cmbFabricant.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.dBindCommande, "CodeFabricant", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            Me.cmbFabricant.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.cmbFabricant.ListeEnabled = False
            Me.cmbFabricant.Location = New System.Drawing.Point(149, 6)
            Me.cmbFabricant.Name = "cmbFabricant"
            Me.cmbFabricant.Size = New System.Drawing.Size(224, 19)
            Me.cmbFabricant.TabIndex = 1
            Me.cmbFabricant.Titre = "Fabricant"
            '
            'Btn_ImprimerCdeFabricant
            '
            Me.Btn_ImprimerCdeFabricant.Location = New System.Drawing.Point(62, 30)
            Me.Btn_ImprimerCdeFabricant.Name = "Btn_ImprimerCdeFabricant"
            Me.Btn_ImprimerCdeFabricant.Size = New System.Drawing.Size(255, 28)
            Me.Btn_ImprimerCdeFabricant.TabIndex = 2
            Me.Btn_ImprimerCdeFabricant.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
            Me.Btn_ImprimerCdeFabricant.Values.Image = CType(resources.GetObject("Btn_ImprimerCdeFabricant.Values.Image"), System.Drawing.Image)
            Me.Btn_ImprimerCdeFabricant.Values.Text = "R�imprimer le bon de commande fabricant"
            '
            'hgr_TypeCommande
            '
            Me.hgr_TypeCommande.Dock = System.Windows.Forms.DockStyle.Top
            Me.hgr_TypeCommande.HeaderVisibleSecondary = False
            Me.hgr_TypeCommande.Location = New System.Drawing.Point(0, 359)
            Me.hgr_TypeCommande.Name = "hgr_TypeCommande"
            '
            'hgr_TypeCommande.Panel
            '
            Me.hgr_TypeCommande.Panel.Controls.Add(Me.lbl_InfoRemise)
            Me.hgr_TypeCommande.Panel.Controls.Add(Me.lblDateRecu)
            Me.hgr_TypeCommande.Panel.Controls.Add(Me.txtDetailPaiement)
            Me.hgr_TypeCommande.Panel.Controls.Add(Me.Btn_ImprimerRecu)
            Me.hgr_TypeCommande.Panel.Controls.Add(Me.cmbTypePaiement)
            Me.hgr_TypeCommande.Panel.Controls.Add(Me.cmbTypeFacture)
            Me.hgr_TypeCommande.Size = New System.Drawing.Size(380, 118)
            Me.hgr_TypeCommande.TabIndex = 3
            Me.hgr_TypeCommande.ValuesPrimary.Heading = "Mode de facturation"
            Me.hgr_TypeCommande.ValuesPrimary.Image = CType(resources.GetObject("hgr_TypeCommande.ValuesPrimary.Image"), System.Drawing.Image)
            '
            'lbl_InfoRemise
            '
            Me.lbl_InfoRemise.LabelStyle = Krypton.Toolkit.LabelStyle.NormalPanel
            Me.lbl_InfoRemise.Location = New System.Drawing.Point(5, 41)
            Me.lbl_InfoRemise.Name = "lbl_InfoRemise"
            Me.lbl_InfoRemise.Size = New System.Drawing.Size(119, 24)
            Me.lbl_InfoRemise.TabIndex = 3
            Me.lbl_InfoRemise.Values.Text = "TexteRemise"
            '
            'lblDateRecu
            '
            Me.lblDateRecu.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
            Me.lblDateRecu.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dBindCommande, "DateEditionRecu", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            Me.lblDateRecu.DateEnabled = False
            Me.lblDateRecu.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.lblDateRecu.LabelText = "Date d'�dition du re�u"
            Me.lblDateRecu.Location = New System.Drawing.Point(5, 61)
            Me.lblDateRecu.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
            Me.lblDateRecu.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
            Me.lblDateRecu.Name = "lblDateRecu"
            Me.lblDateRecu.Size = New System.Drawing.Size(200, 18)
            Me.lblDateRecu.TabIndex = 4
            '
            'txtDetailPaiement
            '
            Me.txtDetailPaiement.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
            Me.txtDetailPaiement.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindCommande, "DetailPaiement", True))
            Me.txtDetailPaiement.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.txtDetailPaiement.LabelText = "D�tail paiement"
            Me.txtDetailPaiement.Location = New System.Drawing.Point(5, 31)
            Me.txtDetailPaiement.MaxLength = 32767
            Me.txtDetailPaiement.Name = "txtDetailPaiement"
            Me.txtDetailPaiement.Size = New System.Drawing.Size(368, 19)
            Me.txtDetailPaiement.TabIndex = 2
            Me.txtDetailPaiement.TextBackColor = System.Drawing.Color.Empty
            '
            'Btn_ImprimerRecu
            '
            Me.Btn_ImprimerRecu.Location = New System.Drawing.Point(211, 56)
            Me.Btn_ImprimerRecu.Name = "Btn_ImprimerRecu"
            Me.Btn_ImprimerRecu.Size = New System.Drawing.Size(120, 28)
            Me.Btn_ImprimerRecu.TabIndex = 5
            Me.Btn_ImprimerRecu.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
            Me.Btn_ImprimerRecu.Values.Image = CType(resources.GetObject("Btn_ImprimerRecu.Values.Image"), System.Drawing.Image)
            Me.Btn_ImprimerRecu.Values.Text = "R�imprimer re�u"
            '
            'cmbTypePaiement
            '
            Me.cmbTypePaiement.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
            Me.cmbTypePaiement.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.dBindCommande, "TypePaiement", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            Me.cmbTypePaiement.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.cmbTypePaiement.Location = New System.Drawing.Point(191, 7)
            Me.cmbTypePaiement.Name = "cmbTypePaiement"
            Me.cmbTypePaiement.Size = New System.Drawing.Size(182, 19)
            Me.cmbTypePaiement.TabIndex = 1
            Me.cmbTypePaiement.Titre = "pay� par"
            '
            'cmbTypeFacture
            '
            Me.cmbTypeFacture.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
            Me.cmbTypeFacture.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.dBindCommande, "TypeFacture", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            Me.cmbTypeFacture.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.cmbTypeFacture.Location = New System.Drawing.Point(5, 7)
            Me.cmbTypeFacture.Name = "cmbTypeFacture"
            Me.cmbTypeFacture.Size = New System.Drawing.Size(180, 19)
            Me.cmbTypeFacture.TabIndex = 0
            Me.cmbTypeFacture.Titre = "Mode"
            '
            'hgr_Tiers
            '
            Me.hgr_Tiers.Dock = System.Windows.Forms.DockStyle.Top
            Me.hgr_Tiers.HeaderVisibleSecondary = False
            Me.hgr_Tiers.Location = New System.Drawing.Point(0, 222)
            Me.hgr_Tiers.Name = "hgr_Tiers"
            '
            'hgr_Tiers.Panel
            '
            Me.hgr_Tiers.Panel.Controls.Add(Me.ctlDetenteur)
            Me.hgr_Tiers.Panel.Controls.Add(Me.Lbl_CoordCheptelSelect)
            Me.hgr_Tiers.Panel.Controls.Add(Me.SelectTiers)
            Me.hgr_Tiers.Size = New System.Drawing.Size(380, 137)
            Me.hgr_Tiers.TabIndex = 2
            Me.hgr_Tiers.ValuesPrimary.Heading = "Tiers concern�"
            Me.hgr_Tiers.ValuesPrimary.Image = CType(resources.GetObject("hgr_Tiers.ValuesPrimary.Image"), System.Drawing.Image)
            '
            'ctlDetenteur
            '
            Me.ctlDetenteur.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.ctlDetenteur.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
            Me.ctlDetenteur.BaseTiers = Nothing
            Me.ctlDetenteur.DataBindings.Add(New System.Windows.Forms.Binding("SelectedTiers", Me.dBindCommande, "Tiers", True))
            Me.ctlDetenteur.DisplayMode = Lordaren.Winforms.KryptonToolkit.Controls.CtlDetenteurDisplayMode.NomDetenteur
            Me.ctlDetenteur.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.ctlDetenteur.Location = New System.Drawing.Point(126, 3)
            Me.ctlDetenteur.Name = "ctlDetenteur"
            Me.ctlDetenteur.SelectedNumeroTiers = Nothing
            Me.ctlDetenteur.SelectedTiers = Nothing
            Me.ctlDetenteur.ShowLabel = False
            Me.ctlDetenteur.Size = New System.Drawing.Size(247, 22)
            Me.ctlDetenteur.TabIndex = 1
            Me.ctlDetenteur.Titre = "Det."
            '
            'Lbl_CoordCheptelSelect
            '
            Me.Lbl_CoordCheptelSelect.AutoSize = False
            Me.Lbl_CoordCheptelSelect.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindCommande, "AdresseFacturationFormatted", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            Me.Lbl_CoordCheptelSelect.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.Lbl_CoordCheptelSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.Lbl_CoordCheptelSelect.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
            Me.Lbl_CoordCheptelSelect.LabelStyle = Krypton.Toolkit.LabelStyle.NormalPanel
            Me.Lbl_CoordCheptelSelect.Location = New System.Drawing.Point(0, 24)
            Me.Lbl_CoordCheptelSelect.Name = "Lbl_CoordCheptelSelect"
            Me.Lbl_CoordCheptelSelect.Size = New System.Drawing.Size(378, 86)
            Me.Lbl_CoordCheptelSelect.StateCommon.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.Lbl_CoordCheptelSelect.Text = "M. DUPONT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9 RUE DES PRES" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "VACHEVILLE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "67500 ST VACHEVILLE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TEST"
            '
            'SelectTiers
            '
            Me.SelectTiers.AllowedTiers = Lordaren.InterServices.Objets.TiersFilterMode.NAP
            Me.SelectTiers.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
            Me.SelectTiers.DataBindings.Add(New System.Windows.Forms.Binding("NumeroTiers", Me.dBindCommande, "NumeroTiers", True))
            Me.SelectTiers.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.SelectTiers.Location = New System.Drawing.Point(3, 3)
            Me.SelectTiers.Name = "SelectTiers"
            Me.SelectTiers.Size = New System.Drawing.Size(120, 20)
            Me.SelectTiers.TabIndex = 0
            '
            'hgr_Commentaire
            '
            Me.hgr_Commentaire.Dock = System.Windows.Forms.DockStyle.Top
            Me.hgr_Commentaire.HeaderVisibleSecondary = False
            Me.hgr_Commentaire.Location = New System.Drawing.Point(0, 131)
            Me.hgr_Commentaire.Name = "hgr_Commentaire"
            '
            'hgr_Commentaire.Panel
            '
            Me.hgr_Commentaire.Panel.Controls.Add(Me.Txt_Commentaire)
            Me.hgr_Commentaire.Size = New System.Drawing.Size(380, 91)
            Me.hgr_Commentaire.TabIndex = 1
            Me.hgr_Commentaire.ValuesPrimary.Heading = "Commentaire"
            Me.hgr_Commentaire.ValuesPrimary.Image = CType(resources.GetObject("hgr_Commentaire.ValuesPrimary.Image"), System.Drawing.Image)
            '
            'Txt_Commentaire
            '
            Me.Txt_Commentaire.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindCommande, "Commentaire", True))
            Me.Txt_Commentaire.Dock = System.Windows.Forms.DockStyle.Fill
            Me.Txt_Commentaire.Location = New System.Drawing.Point(0, 0)
            Me.Txt_Commentaire.Multiline = True
            Me.Txt_Commentaire.Name = "Txt_Commentaire"
            Me.Txt_Commentaire.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
            Me.Txt_Commentaire.Size = New System.Drawing.Size(378, 64)
            Me.Txt_Commentaire.TabIndex = 0
            '
            'hgr_ParamGeneraux
            '
            Me.hgr_ParamGeneraux.Dock = System.Windows.Forms.DockStyle.Top
            Me.hgr_ParamGeneraux.HeaderVisibleSecondary = False
            Me.hgr_ParamGeneraux.Location = New System.Drawing.Point(0, 0)
            Me.hgr_ParamGeneraux.Name = "hgr_ParamGeneraux"
            '
            'hgr_ParamGeneraux.Panel
            '
            Me.hgr_ParamGeneraux.Panel.Controls.Add(Me.txtNumRemiseExceptionnelle)
            Me.hgr_ParamGeneraux.Panel.Controls.Add(Me.btnVoirFacture)
            Me.hgr_ParamGeneraux.Panel.Controls.Add(Me.LblDateRealisationPrestation)
            Me.hgr_ParamGeneraux.Panel.Controls.Add(Me.lblDateValeur)
            Me.hgr_ParamGeneraux.Panel.Controls.Add(Me.txtNumLotCommande)
            Me.hgr_ParamGeneraux.Panel.Controls.Add(Me.txtNumCommande)
            Me.hgr_ParamGeneraux.Panel.Controls.Add(Me.ctlPeriode)
            Me.hgr_ParamGeneraux.Panel.Controls.Add(Me.txtSecteurCL)
            Me.hgr_ParamGeneraux.Panel.Controls.Add(Me.ctlOrganisme)
            Me.hgr_ParamGeneraux.Panel.Controls.Add(Me.ctlAnnee)
            Me.hgr_ParamGeneraux.Size = New System.Drawing.Size(380, 131)
            Me.hgr_ParamGeneraux.TabIndex = 0
            Me.hgr_ParamGeneraux.ValuesPrimary.Description = "ID : {0}"
            Me.hgr_ParamGeneraux.ValuesPrimary.Heading = "Param�tres g�n�raux"
            Me.hgr_ParamGeneraux.ValuesPrimary.Image = CType(resources.GetObject("hgr_ParamGeneraux.ValuesPrimary.Image"), System.Drawing.Image)
            '
            'txtNumRemiseExceptionnelle
            '
            Me.txtNumRemiseExceptionnelle.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
            Me.txtNumRemiseExceptionnelle.ContentBackColor = System.Drawing.Color.Empty
            Me.txtNumRemiseExceptionnelle.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dBindCommande, "TauxRemiseForUser", True))
            Me.txtNumRemiseExceptionnelle.ErrorContentBackColor = System.Drawing.Color.LightSalmon
            Me.txtNumRemiseExceptionnelle.ErrorTextColor = System.Drawing.Color.Red
            Me.txtNumRemiseExceptionnelle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.txtNumRemiseExceptionnelle.LabelText = "Remise except. (en %)"
            Me.txtNumRemiseExceptionnelle.Location = New System.Drawing.Point(211, 78)
            Me.txtNumRemiseExceptionnelle.Margin = New System.Windows.Forms.Padding(0)
            Me.txtNumRemiseExceptionnelle.MaximumValue = New Decimal(New Integer() {100, 0, 0, 0})
            Me.txtNumRemiseExceptionnelle.MinimumValue = New Decimal(New Integer() {0, 0, 0, 0})
            Me.txtNumRemiseExceptionnelle.Name = "txtNumRemiseExceptionnelle"
            Me.txtNumRemiseExceptionnelle.ShowZero = True
            Me.txtNumRemiseExceptionnelle.Size = New System.Drawing.Size(169, 20)
            Me.txtNumRemiseExceptionnelle.TabIndex = 9
            Me.txtNumRemiseExceptionnelle.TextColor = System.Drawing.Color.Empty
            Me.txtNumRemiseExceptionnelle.Value = New Decimal(New Integer() {0, 0, 0, 0})
            '
            'btnVoirFacture
            '
            Me.btnVoirFacture.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnVoirFacture.Location = New System.Drawing.Point(5, _L_LblPU)
            Me.btnVoirFacture.Name = "btnVoirFacture"
            Me.btnVoirFacture.Size = New System.Drawing.Size(197, 23)
            Me.btnVoirFacture.StateCommon.Content.Image.ImageH = Krypton.Toolkit.PaletteRelativeAlign.Near
            Me.btnVoirFacture.StateCommon.Content.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Far
            Me.btnVoirFacture.TabIndex = 8
            Me.btnVoirFacture.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
            Me.btnVoirFacture.Values.Image = CType(resources.GetObject("btnVoirFacture.Values.Image"), System.Drawing.Image)
            Me.btnVoirFacture.Values.Text = "Visualiser la facture rattach�e"
            '
            'LblDateRealisationPrestation
            '
            Me.LblDateRealisationPrestation.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
            Me.LblDateRealisationPrestation.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dBindCommande, "DateRealisationPrestation", True))
            Me.LblDateRealisationPrestation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.LblDateRealisationPrestation.LabelText = "Prestation r�alis�e le"
            Me.LblDateRealisationPrestation.Location = New System.Drawing.Point(2, 52)
            Me.LblDateRealisationPrestation.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
            Me.LblDateRealisationPrestation.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
            Me.LblDateRealisationPrestation.Name = "LblDateRealisationPrestation"
            Me.LblDateRealisationPrestation.Size = New System.Drawing.Size(200, 18)
            Me.LblDateRealisationPrestation.TabIndex = 6
            '
            'lblDateValeur
            '
            Me.lblDateValeur.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
            Me.lblDateValeur.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dBindCommande, "DateValeur", True))
            Me.lblDateValeur.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.lblDateValeur.LabelText = "du"
            Me.lblDateValeur.Location = New System.Drawing.Point(162, 3)
            Me.lblDateValeur.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
            Me.lblDateValeur.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
            Me.lblDateValeur.Name = "lblDateValeur"
            Me.lblDateValeur.Size = New System.Drawing.Size(109, 18)
            Me.lblDateValeur.TabIndex = 2
            '
            'txtNumLotCommande
            '
            Me.txtNumLotCommande.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
            Me.txtNumLotCommande.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindCommande, "LibelleNumLotCommandes", True))
            Me.txtNumLotCommande.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.txtNumLotCommande.LabelText = "Int�gr� au lot n�"
            Me.txtNumLotCommande.Location = New System.Drawing.Point(205, 51)
            Me.txtNumLotCommande.MaxLength = 32767
            Me.txtNumLotCommande.Name = "txtNumLotCommande"
            Me.txtNumLotCommande.Size = New System.Drawing.Size(170, 19)
            Me.txtNumLotCommande.TabIndex = 7
            Me.txtNumLotCommande.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
            Me.txtNumLotCommande.TextBackColor = System.Drawing.Color.Empty
            Me.txtNumLotCommande.TextEnabled = False
            '
            'txtNumCommande
            '
            Me.txtNumCommande.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
            Me.txtNumCommande.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindCommande, "LibelleNumeroCommande", True))
            Me.txtNumCommande.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.txtNumCommande.LabelText = "N�"
            Me.txtNumCommande.Location = New System.Drawing.Point(5, 3)
            Me.txtNumCommande.MaxLength = 32767
            Me.txtNumCommande.Name = "txtNumCommande"
            Me.txtNumCommande.Size = New System.Drawing.Size(64, 19)
            Me.txtNumCommande.TabIndex = 0
            Me.txtNumCommande.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
            Me.txtNumCommande.TextBackColor = System.Drawing.Color.Empty
            Me.txtNumCommande.TextEnabled = False
            '
            'ctlPeriode
            '
            Me.ctlPeriode.AutoSize = True
            Me.ctlPeriode.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
            Me.ctlPeriode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.ctlPeriode.Location = New System.Drawing.Point(2, 27)
            Me.ctlPeriode.Name = "ctlPeriode"
            Me.ctlPeriode.Periode = Nothing
            Me.ctlPeriode.Size = New System.Drawing.Size(268, 22)
            Me.ctlPeriode.TabIndex = 4
            Me.ctlPeriode.TypePeriode = Lordaren.Facturation.Objets.TypePeriodeFacturation.Saisie
            '
            'txtSecteurCL
            '
            Me.txtSecteurCL.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
            Me.txtSecteurCL.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindCommande, "SecteurCL", True))
            Me.txtSecteurCL.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.txtSecteurCL.LabelText = "Sect. CL"
            Me.txtSecteurCL.Location = New System.Drawing.Point(282, 27)
            Me.txtSecteurCL.MaxLength = 32767
            Me.txtSecteurCL.Name = "txtSecteurCL"
            Me.txtSecteurCL.Size = New System.Drawing.Size(93, 19)
            Me.txtSecteurCL.TabIndex = 5
            Me.txtSecteurCL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
            Me.txtSecteurCL.TextBackColor = System.Drawing.Color.Empty
            '
            'ctlOrganisme
            '
            Me.ctlOrganisme.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
            Me.ctlOrganisme.DataBindings.Add(New System.Windows.Forms.Binding("Organisme", Me.dBindCommande, "Organisme", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            Me.ctlOrganisme.Enabled = False
            Me.ctlOrganisme.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.ctlOrganisme.LoadMode = Lordaren.Winforms.KryptonToolkit.Controls.CtlOrganismeLoadMode.NomOrganisme
            Me.ctlOrganisme.Location = New System.Drawing.Point(74, 3)
            Me.ctlOrganisme.Name = "ctlOrganisme"
            Me.ctlOrganisme.ShowLabel = False
            Me.ctlOrganisme.Size = New System.Drawing.Size(82, 22)
            Me.ctlOrganisme.TabIndex = 1
            '
            'ctlAnnee
            '
            Me.ctlAnnee.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Transparent
            Me.ctlAnnee.DataBindings.Add(New System.Windows.Forms.Binding("Annee", Me.dBindCommande, "Annee", True))
            Me.ctlAnnee.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.ctlAnnee.Location = New System.Drawing.Point(277, 3)
            Me.ctlAnnee.Name = "ctlAnnee"
            Me.ctlAnnee.Size = New System.Drawing.Size(96, 19)
            Me.ctlAnnee.TabIndex = 3
            '
            'hgr_Articles
            '
            Me.hgr_Articles.ButtonSpecs.Add(Me.btn_Reinitialiser)
            Me.hgr_Articles.Dock = System.Windows.Forms.DockStyle.Top
            Me.hgr_Articles.HeaderVisibleSecondary = False
            Me.hgr_Articles.Location = New System.Drawing.Point(0, 0)
            Me.hgr_Articles.Name = "hgr_Articles"
            Me.hgr_Articles.Size = New System.Drawing.Size(529, 270)
            Me.hgr_Articles.StateCommon.HeaderPrimary.Content.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Center
            Me.hgr_Articles.TabIndex = 0
            Me.hgr_Articles.ValuesPrimary.Heading = "%TITRE%"
            Me.hgr_Articles.ValuesPrimary.Image = CType(resources.GetObject("hgr_Articles.ValuesPrimary.Image"), System.Drawing.Image)
            '
            'btn_Reinitialiser
            '
            Me.btn_Reinitialiser.Image = CType(resources.GetObject("btn_Reinitialiser.Image"), System.Drawing.Image)
            Me.btn_Reinitialiser.Text = "R�initialiser"
            Me.btn_Reinitialiser.UniqueName = "F9E4817100044BF9F9E4817100044BF9"
            '
            'pan_Total
            '
            Me.pan_Total.Controls.Add(Me.lblDtLettreAnomalie)
            Me.pan_Total.Controls.Add(Me.Btn_PrintAnomalieCheque)
            Me.pan_Total.Controls.Add(Me.Lbl_AvertNonModifiable)
            Me.pan_Total.Controls.Add(Me.Tbl_Total)
            Me.pan_Total.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.pan_Total.Location = New System.Drawing.Point(0, 612)
            Me.pan_Total.Name = "pan_Total"
            Me.pan_Total.Size = New System.Drawing.Size(529, _L_LblTot)
            Me.pan_Total.TabIndex = 2
            '
            'lblDtLettreAnomalie
            '
            Me.lblDtLettreAnomalie.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dBindCommande, "DateEditionLettreAnomalie", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            Me.lblDtLettreAnomalie.DateEnabled = False
            Me.lblDtLettreAnomalie.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.lblDtLettreAnomalie.LabelText = "Env. le"
            Me.lblDtLettreAnomalie.Location = New System.Drawing.Point(197, 54)
            Me.lblDtLettreAnomalie.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
            Me.lblDtLettreAnomalie.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
            Me.lblDtLettreAnomalie.Name = "lblDtLettreAnomalie"
            Me.lblDtLettreAnomalie.Size = New System.Drawing.Size(129, 18)
            Me.lblDtLettreAnomalie.TabIndex = 2
            '
            'Btn_PrintAnomalieCheque
            '
            Me.Btn_PrintAnomalieCheque.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
            Me.Btn_PrintAnomalieCheque.Location = New System.Drawing.Point(3, 50)
            Me.Btn_PrintAnomalieCheque.Name = "Btn_PrintAnomalieCheque"
            Me.Btn_PrintAnomalieCheque.Size = New System.Drawing.Size(188, 26)
            Me.Btn_PrintAnomalieCheque.TabIndex = 1
            Me.Btn_PrintAnomalieCheque.TabStop = False
            Me.Btn_PrintAnomalieCheque.Values.DropDownArrowColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
            Me.Btn_PrintAnomalieCheque.Values.Image = CType(resources.GetObject("Btn_PrintAnomalieCheque.Values.Image"), System.Drawing.Image)
            Me.Btn_PrintAnomalieCheque.Values.Text = "Impr. lettre anomalie ch�que"
            '
            'Lbl_AvertNonModifiable
            '
            Me.Lbl_AvertNonModifiable.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.Lbl_AvertNonModifiable.BackColor = System.Drawing.Color.AntiqueWhite
            Me.Lbl_AvertNonModifiable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.Lbl_AvertNonModifiable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.Lbl_AvertNonModifiable.ForeColor = System.Drawing.Color.Red
            Me.Lbl_AvertNonModifiable.Location = New System.Drawing.Point(18, 19)
            Me.Lbl_AvertNonModifiable.Margin = New System.Windows.Forms.Padding(0)
            Me.Lbl_AvertNonModifiable.Name = "Lbl_AvertNonModifiable"
            Me.Lbl_AvertNonModifiable.Size = New System.Drawing.Size(325, 22)
            Me.Lbl_AvertNonModifiable.TabIndex = 0
            Me.Lbl_AvertNonModifiable.Text = "Cette commande a �t� valid�e et n'est plus modifiable"
            Me.Lbl_AvertNonModifiable.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'Tbl_Total
            '
            Me.Tbl_Total.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.Tbl_Total.BackColor = System.Drawing.Color.White
            Me.Tbl_Total.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
            Me.Tbl_Total.ColumnCount = 2
            Me.Tbl_Total.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
            Me.Tbl_Total.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.Tbl_Total.Controls.Add(Me.Label5, 1, 2)
            Me.Tbl_Total.Controls.Add(Me.Label6, 1, 1)
            Me.Tbl_Total.Controls.Add(Me.Label2, 1, 0)
            Me.Tbl_Total.Controls.Add(Me.Label3, 0, 2)
            Me.Tbl_Total.Controls.Add(Me.Label4, 0, 1)
            Me.Tbl_Total.Controls.Add(Me.Label1, 0, 0)
            Me.Tbl_Total.Location = New System.Drawing.Point(377, 8)
            Me.Tbl_Total.Margin = New System.Windows.Forms.Padding(0)
            Me.Tbl_Total.Name = "Tbl_Total"
            Me.Tbl_Total.RowCount = 3
            Me.Tbl_Total.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
            Me.Tbl_Total.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
            Me.Tbl_Total.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
            Me.Tbl_Total.Size = New System.Drawing.Size(152, 73)
            Me.Tbl_Total.TabIndex = 4
            '
            'Label5
            '
            Me.Label5.BackColor = System.Drawing.Color.Linen
            Me.Label5.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindCommande, "TotalTtc", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Nothing, "C2"))
            Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
            Me.Label5.Location = New System.Drawing.Point(62, 49)
            Me.Label5.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
            Me.Label5.Name = "Label5"
            Me.Label5.Size = New System.Drawing.Size(86, 23)
            Me.Label5.StateCommon.ShortText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.Label5.StateCommon.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Far
            Me.Label5.StateCommon.ShortText.TextV = Krypton.Toolkit.PaletteRelativeAlign.Center
            Me.Label5.TabIndex = 5
            '
            'Label6
            '
            Me.Label6.BackColor = System.Drawing.Color.Linen
            Me.Label6.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindCommande, "TotalTva", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Nothing, "C2"))
            Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
            Me.Label6.Location = New System.Drawing.Point(62, 25)
            Me.Label6.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
            Me.Label6.Name = "Label6"
            Me.Label6.Size = New System.Drawing.Size(86, 23)
            Me.Label6.StateCommon.ShortText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.Label6.StateCommon.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Far
            Me.Label6.StateCommon.ShortText.TextV = Krypton.Toolkit.PaletteRelativeAlign.Center
            Me.Label6.TabIndex = 3
            '
            'Label2
            '
            Me.Label2.BackColor = System.Drawing.Color.Linen
            Me.Label2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindCommande, "TotalHT", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Nothing, "C2"))
            Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
            Me.Label2.Location = New System.Drawing.Point(62, 1)
            Me.Label2.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
            Me.Label2.Name = "Label2"
            Me.Label2.Size = New System.Drawing.Size(86, 23)
            Me.Label2.StateCommon.ShortText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.Label2.StateCommon.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Far
            Me.Label2.StateCommon.ShortText.TextV = Krypton.Toolkit.PaletteRelativeAlign.Center
            Me.Label2.TabIndex = 1
            '
            'Label3
            '
            Me.Label3.BackColor = System.Drawing.Color.PeachPuff
            Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
            Me.Label3.Location = New System.Drawing.Point(1, 49)
            Me.Label3.Margin = New System.Windows.Forms.Padding(0)
            Me.Label3.Name = "Label3"
            Me.Label3.Size = New System.Drawing.Size(60, 23)
            Me.Label3.StateCommon.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Center
            Me.Label3.StateCommon.ShortText.TextV = Krypton.Toolkit.PaletteRelativeAlign.Center
            Me.Label3.TabIndex = 4
            Me.Label3.Values.Text = "Total TTC"
            '
            'Label4
            '
            Me.Label4.BackColor = System.Drawing.Color.PeachPuff
            Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
            Me.Label4.Location = New System.Drawing.Point(1, 25)
            Me.Label4.Margin = New System.Windows.Forms.Padding(0)
            Me.Label4.Name = "Label4"
            Me.Label4.Size = New System.Drawing.Size(60, 23)
            Me.Label4.StateCommon.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Center
            Me.Label4.StateCommon.ShortText.TextV = Krypton.Toolkit.PaletteRelativeAlign.Center
            Me.Label4.TabIndex = 2
            Me.Label4.Values.Text = "Total TVA"
            '
            'Label1
            '
            Me.Label1.BackColor = System.Drawing.Color.PeachPuff
            Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.Label1.Location = New System.Drawing.Point(1, 1)
            Me.Label1.Margin = New System.Windows.Forms.Padding(0)
            Me.Label1.Name = "Label1"
            Me.Label1.Size = New System.Drawing.Size(60, 23)
            Me.Label1.StateCommon.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Center
            Me.Label1.StateCommon.ShortText.TextV = Krypton.Toolkit.PaletteRelativeAlign.Center
            Me.Label1.TabIndex = 0
            Me.Label1.Values.Text = "Total HT"
            '
            'Lbl_PasDeBC
            '
            Me.Lbl_PasDeBC.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.Lbl_PasDeBC.BackColor = System.Drawing.Color.AntiqueWhite
            Me.Lbl_PasDeBC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.Lbl_PasDeBC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.Lbl_PasDeBC.ForeColor = System.Drawing.Color.Red
            Me.Lbl_PasDeBC.Location = New System.Drawing.Point(105, 295)
            Me.Lbl_PasDeBC.Name = "Lbl_PasDeBC"
            Me.Lbl_PasDeBC.Size = New System.Drawing.Size(340, 45)
            Me.Lbl_PasDeBC.TabIndex = 1
            Me.Lbl_PasDeBC.Text = "Aucun bon de commande n'a �t� trouv� pour l'ann�e s�lectionn�e"
            Me.Lbl_PasDeBC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'MajCommande
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(914, 719)
            Me.Controls.Add(Me.spl_Main)
            Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
            Me.MinimumSize = New System.Drawing.Size(900, 700)
            Me.Name = "MajCommande"
            Me.ShowStatusStrip = True
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Commande / Prestation - Saisie des bons de commande / prestatation"
            Me.Controls.SetChildIndex(Me.spl_Main, 0)
            CType(Me.spl_Main.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.spl_Main.Panel1.ResumeLayout(False)
            CType(Me.spl_Main.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
            Me.spl_Main.Panel2.ResumeLayout(False)
            CType(Me.spl_Main, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.hgr_Annulation.Panel, System.ComponentModel.ISupportInitialize).EndInit()
            Me.hgr_Annulation.Panel.ResumeLayout(False)
            Me.hgr_Annulation.Panel.PerformLayout()
            CType(Me.hgr_Annulation, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.txtMotifAnnulation, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.dBindCommande, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.txtUserAnnulation, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.txtDtAnnulation, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.hgr_CommandeFabricant.Panel, System.ComponentModel.ISupportInitialize).EndInit()
            Me.hgr_CommandeFabricant.Panel.ResumeLayout(False)
            CType(Me.hgr_CommandeFabricant, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.lblDateBonFabricant, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.cmbFabricant, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.hgr_TypeCommande.Panel, System.ComponentModel.ISupportInitialize).EndInit()
            Me.hgr_TypeCommande.Panel.ResumeLayout(False)
            Me.hgr_TypeCommande.Panel.PerformLayout()
            CType(Me.hgr_TypeCommande, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.lblDateRecu, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.txtDetailPaiement, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.cmbTypePaiement, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.cmbTypeFacture, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.hgr_Tiers.Panel, System.ComponentModel.ISupportInitialize).EndInit()
            Me.hgr_Tiers.Panel.ResumeLayout(False)
            CType(Me.hgr_Tiers, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.ctlDetenteur, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.SelectTiers, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.hgr_Commentaire.Panel, System.ComponentModel.ISupportInitialize).EndInit()
            Me.hgr_Commentaire.Panel.ResumeLayout(False)
            Me.hgr_Commentaire.Panel.PerformLayout()
            CType(Me.hgr_Commentaire, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.hgr_ParamGeneraux.Panel, System.ComponentModel.ISupportInitialize).EndInit()
            Me.hgr_ParamGeneraux.Panel.ResumeLayout(False)
            Me.hgr_ParamGeneraux.Panel.PerformLayout()
            CType(Me.hgr_ParamGeneraux, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.txtNumRemiseExceptionnelle, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.LblDateRealisationPrestation, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.lblDateValeur, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.txtNumLotCommande, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.txtNumCommande, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.ctlPeriode, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.txtSecteurCL, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.ctlOrganisme, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.ctlAnnee, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.hgr_Articles.Panel, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.hgr_Articles, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.pan_Total, System.ComponentModel.ISupportInitialize).EndInit()
            Me.pan_Total.ResumeLayout(False)
            CType(Me.lblDtLettreAnomalie, System.ComponentModel.ISupportInitialize).EndInit()
            Me.Tbl_Total.ResumeLayout(False)
            Me.Tbl_Total.PerformLayout()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

    End Class
End Namespace
