Imports Lordaren.Facturation.Winforms.KryptonToolkit.Controls
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports Lordaren.Facturation.Objets
Imports Lordaren.Winforms.KryptonToolkit.Controls

Namespace Forms.CompteTiers
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MajAdhPrelAuto
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _AdhPrelAuto IsNot Nothing Then
            ' Dé-Souscription aux événements pour le suivi de la table courante
            RemoveHandler _AdhPrelAuto.DataStateChanged, AddressOf _AdhPrelAuto_DataStateChanged
        End If

        If disposing AndAlso (components IsNot Nothing) Then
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MajAdhPrelAuto))
        Me.btnFermer = New Krypton.Toolkit.KryptonButton
        Me.Btn_Enregistrer = New Krypton.Toolkit.KryptonButton
        Me.Btn_Annuler = New Krypton.Toolkit.KryptonButton
        Me.hgrGeneral = New Krypton.Toolkit.KryptonHeaderGroup
        Me.txtBIC = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Me.dBindAdhPrelAuto = New System.Windows.Forms.BindingSource(Me.components)
        Me.txtIBAN = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Me.cmbDetenteur = New TiersDetenteurSelector
        Me.CtlRib_Rib = New CtlRib
        Me.Txt_Observations = New LabeledTextBox
        Me.DtPick_DtDebAut = New LabeledDateSelector
        Me.Txt_Organisme = New LabeledTextBox
        Me.cmbCatPrest = New LabeledComboBox
        Me.DtPick_DtFinAut = New LabeledDateSelector
        Me.Pan_AvertModifInterdite = New Krypton.Toolkit.KryptonPanel
        Me.PicBox_Avertissement = New System.Windows.Forms.PictureBox
        Me.Lbl_Avertissement = New Krypton.Toolkit.KryptonLabel
        Me.dBindTiers = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.hgrGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hgrGeneral.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.hgrGeneral.Panel.SuspendLayout()
        CType(Me.txtBIC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBindAdhPrelAuto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIBAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDetenteur, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CtlRib_Rib, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Txt_Observations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DtPick_DtDebAut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Txt_Organisme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbCatPrest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DtPick_DtFinAut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pan_AvertModifInterdite, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pan_AvertModifInterdite.SuspendLayout()
        CType(Me.PicBox_Avertissement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBindTiers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnFermer
        '
        Me.btnFermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFermer.Location = New System.Drawing.Point(731, 295)
        Me.btnFermer.Name = "btnFermer"
        Me.btnFermer.Size = New System.Drawing.Size(71, 25)
        Me.btnFermer.StateCommon.Content.Image.ImageH = Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.btnFermer.StateCommon.Content.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Far
        Me.btnFermer.TabIndex = 2
        Me.btnFermer.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnFermer.Values.Image = CType(resources.GetObject("btnFermer.Values.Image"), System.Drawing.Image)
        Me.btnFermer.Values.Text = "Fermer"
        '
        'Btn_Enregistrer
        '
        Me.Btn_Enregistrer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Enregistrer.Location = New System.Drawing.Point(603, 106)
        Me.Btn_Enregistrer.Name = "Btn_Enregistrer"
        Me.Btn_Enregistrer.Size = New System.Drawing.Size(183, 25)
        Me.Btn_Enregistrer.StateCommon.Content.Image.ImageH = Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.Btn_Enregistrer.StateCommon.Content.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Far
        Me.Btn_Enregistrer.TabIndex = 9
        Me.Btn_Enregistrer.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Enregistrer.Values.Image = CType(resources.GetObject("Btn_Enregistrer.Values.Image"), System.Drawing.Image)
        Me.Btn_Enregistrer.Values.Text = "Enregistrer les modifications"
        '
        'Btn_Annuler
        '
        Me.Btn_Annuler.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Annuler.Location = New System.Drawing.Point(603, 137)
        Me.Btn_Annuler.Name = "Btn_Annuler"
        Me.Btn_Annuler.Size = New System.Drawing.Size(183, 25)
        Me.Btn_Annuler.StateCommon.Content.Image.ImageH = Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.Btn_Annuler.StateCommon.Content.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Far
        Me.Btn_Annuler.TabIndex = 10
        Me.Btn_Annuler.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Annuler.Values.Image = CType(resources.GetObject("Btn_Annuler.Values.Image"), System.Drawing.Image)
        Me.Btn_Annuler.Values.Text = "Annuler les modifications"
        '
        'hgrGeneral
        '
        Me.hgrGeneral.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hgrGeneral.HeaderVisibleSecondary = False
        Me.hgrGeneral.Location = New System.Drawing.Point(3, 86)
        Me.hgrGeneral.Name = "hgrGeneral"
        '
        'hgrGeneral.Panel
        '
        Me.hgrGeneral.Panel.Controls.Add(Me.txtBIC)
        Me.hgrGeneral.Panel.Controls.Add(Me.txtIBAN)
        Me.hgrGeneral.Panel.Controls.Add(Me.cmbDetenteur)
        Me.hgrGeneral.Panel.Controls.Add(Me.CtlRib_Rib)
        Me.hgrGeneral.Panel.Controls.Add(Me.Txt_Observations)
        Me.hgrGeneral.Panel.Controls.Add(Me.DtPick_DtDebAut)
        Me.hgrGeneral.Panel.Controls.Add(Me.Txt_Organisme)
        Me.hgrGeneral.Panel.Controls.Add(Me.cmbCatPrest)
        Me.hgrGeneral.Panel.Controls.Add(Me.DtPick_DtFinAut)
        Me.hgrGeneral.Panel.Controls.Add(Me.Btn_Annuler)
        Me.hgrGeneral.Panel.Controls.Add(Me.Btn_Enregistrer)
        Me.hgrGeneral.Size = New System.Drawing.Size(804, 203)
        Me.hgrGeneral.TabIndex = 0
        Me.hgrGeneral.ValuesPrimary.Heading = "Caractéristiques de l'autorisation de prélèvement"
        Me.hgrGeneral.ValuesPrimary.Image = CType(resources.GetObject("hgrGeneral.ValuesPrimary.Image"), System.Drawing.Image)
        '
        'txtBIC
        '
        Me.txtBIC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBIC.BackStyleType = Global.GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.NotSet
        Me.txtBIC.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBIC.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindAdhPrelAuto, "Bic", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtBIC.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBIC.LabelText = "BIC"
        Me.txtBIC.Location = New System.Drawing.Point(464, 81)
        Me.txtBIC.MaxLength = 11
        Me.txtBIC.Name = "txtBIC"
        Me.txtBIC.Size = New System.Drawing.Size(322, 19)
        Me.txtBIC.TabIndex = 7
        Me.txtBIC.TextBackColor = System.Drawing.Color.Empty
        '
        'dBindAdhPrelAuto
        '
        Me.dBindAdhPrelAuto.DataSource = GetType(Facturation.Objets.AdhesionPrelAuto)
        '
        'txtIBAN
        '
        Me.txtIBAN.BackStyleType = Global.GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.NotSet
        Me.txtIBAN.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtIBAN.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindAdhPrelAuto, "IbanFormatted", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtIBAN.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIBAN.LabelText = "IBAN"
        Me.txtIBAN.Location = New System.Drawing.Point(8, 81)
        Me.txtIBAN.MaxLength = 34
        Me.txtIBAN.Name = "txtIBAN"
        Me.txtIBAN.ReadOnly = True
        Me.txtIBAN.Size = New System.Drawing.Size(450, 19)
        Me.txtIBAN.TabIndex = 6
        Me.txtIBAN.TextBackColor = System.Drawing.Color.Empty
        Me.txtIBAN.TextEnabled = False
        '
        'cmbDetenteur
        '
        Me.cmbDetenteur.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDetenteur.BackStyleType = Global.GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.NotSet
        Me.cmbDetenteur.BaseTiers = Nothing
        Me.cmbDetenteur.DataBindings.Add(New System.Windows.Forms.Binding("BaseTiers", Me.dBindAdhPrelAuto, "Tiers", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.cmbDetenteur.DataBindings.Add(New System.Windows.Forms.Binding("SelectedNumeroTiers", Me.dBindAdhPrelAuto, "NumeroTiers", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.cmbDetenteur.DisplayMode = Global.Lordaren.Winforms.KryptonToolkit.Controls.CtlDetenteurDisplayMode.NomId
        Me.cmbDetenteur.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDetenteur.ListeEnabled = False
        Me.cmbDetenteur.Location = New System.Drawing.Point(8, 31)
        Me.cmbDetenteur.Name = "cmbDetenteur"
        Me.cmbDetenteur.SelectedNumeroTiers = Nothing
        Me.cmbDetenteur.SelectedTiers = Nothing
        Me.cmbDetenteur.Size = New System.Drawing.Size(779, 22)
        Me.cmbDetenteur.TabIndex = 2
        Me.cmbDetenteur.Titre = "Tiers rattaché"
        '
        'CtlRib_Rib
        '
        Me.CtlRib_Rib.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.NotSet
        Me.CtlRib_Rib.DataBindings.Add(New System.Windows.Forms.Binding("CleRib", Me.dBindAdhPrelAuto, "CleRib", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CtlRib_Rib.DataBindings.Add(New System.Windows.Forms.Binding("CodeBanque", Me.dBindAdhPrelAuto, "CodeBanque", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CtlRib_Rib.DataBindings.Add(New System.Windows.Forms.Binding("CodeGuichet", Me.dBindAdhPrelAuto, "CodeGuichet", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CtlRib_Rib.DataBindings.Add(New System.Windows.Forms.Binding("NomBanque", Me.dBindAdhPrelAuto, "NomBanque", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CtlRib_Rib.DataBindings.Add(New System.Windows.Forms.Binding("NumeroCompte", Me.dBindAdhPrelAuto, "NumCompte", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CtlRib_Rib.Location = New System.Drawing.Point(7, 54)
        Me.CtlRib_Rib.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlRib_Rib.Name = "CtlRib_Rib"
        Me.CtlRib_Rib.Size = New System.Drawing.Size(526, 27)
        Me.CtlRib_Rib.TabIndex = 3
        '
        'Txt_Observations
        '
        Me.Txt_Observations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Observations.BackStyleType = Global.GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.NotSet
        Me.Txt_Observations.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindAdhPrelAuto, "Observations", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Txt_Observations.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Observations.LabelText = "Observations"
        Me.Txt_Observations.Location = New System.Drawing.Point(7, 106)
        Me.Txt_Observations.MaxLength = 255
        Me.Txt_Observations.Multiline = True
        Me.Txt_Observations.Name = "Txt_Observations"
        Me.Txt_Observations.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Txt_Observations.Size = New System.Drawing.Size(590, 56)
        Me.Txt_Observations.TabIndex = 8
        Me.Txt_Observations.TextBackColor = System.Drawing.Color.Empty
        '
        'DtPick_DtDebAut
        '
        Me.DtPick_DtDebAut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DtPick_DtDebAut.BackStyleType = Global.GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.NotSet
        Me.DtPick_DtDebAut.ClearOnDeletePressed = False
        Me.DtPick_DtDebAut.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dBindAdhPrelAuto, "DateDebutAutorisation", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DtPick_DtDebAut.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtPick_DtDebAut.LabelText = "valable du"
        Me.DtPick_DtDebAut.Location = New System.Drawing.Point(529, 57)
        Me.DtPick_DtDebAut.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.DtPick_DtDebAut.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.DtPick_DtDebAut.Name = "DtPick_DtDebAut"
        Me.DtPick_DtDebAut.Size = New System.Drawing.Size(145, 18)
        Me.DtPick_DtDebAut.TabIndex = 4
        '
        'Txt_Organisme
        '
        Me.Txt_Organisme.BackStyleType = Global.GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.NotSet
        Me.Txt_Organisme.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindAdhPrelAuto, "LibelleOrganismeNomCourt", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Txt_Organisme.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Organisme.LabelText = "Organisme"
        Me.Txt_Organisme.Location = New System.Drawing.Point(7, 6)
        Me.Txt_Organisme.MaxLength = 32767
        Me.Txt_Organisme.Name = "Txt_Organisme"
        Me.Txt_Organisme.ReadOnly = True
        Me.Txt_Organisme.Size = New System.Drawing.Size(136, 19)
        Me.Txt_Organisme.TabIndex = 0
        Me.Txt_Organisme.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Txt_Organisme.TextBackColor = System.Drawing.Color.Empty
        '
        'cmbCatPrest
        '
        Me.cmbCatPrest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCatPrest.BackStyleType = Global.GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.NotSet
        Me.cmbCatPrest.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.dBindAdhPrelAuto, "CodeCategoriePrestation", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.cmbCatPrest.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCatPrest.ListeEnabled = False
        Me.cmbCatPrest.Location = New System.Drawing.Point(149, 7)
        Me.cmbCatPrest.Name = "cmbCatPrest"
        Me.cmbCatPrest.Size = New System.Drawing.Size(638, 19)
        Me.cmbCatPrest.TabIndex = 1
        Me.cmbCatPrest.Titre = "Prestation concernée par cette autorisation"
        '
        'DtPick_DtFinAut
        '
        Me.DtPick_DtFinAut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DtPick_DtFinAut.BackStyleType = Global.GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.NotSet
        Me.DtPick_DtFinAut.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dBindAdhPrelAuto, "DateFinAutorisation", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DtPick_DtFinAut.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtPick_DtFinAut.LabelText = "au"
        Me.DtPick_DtFinAut.Location = New System.Drawing.Point(680, 57)
        Me.DtPick_DtFinAut.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.DtPick_DtFinAut.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.DtPick_DtFinAut.Name = "DtPick_DtFinAut"
        Me.DtPick_DtFinAut.Size = New System.Drawing.Size(106, 18)
        Me.DtPick_DtFinAut.TabIndex = 5
        '
        'Pan_AvertModifInterdite
        '
        Me.Pan_AvertModifInterdite.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pan_AvertModifInterdite.Controls.Add(Me.PicBox_Avertissement)
        Me.Pan_AvertModifInterdite.Controls.Add(Me.Lbl_Avertissement)
        Me.Pan_AvertModifInterdite.Location = New System.Drawing.Point(3, 295)
        Me.Pan_AvertModifInterdite.Name = "Pan_AvertModifInterdite"
        Me.Pan_AvertModifInterdite.Size = New System.Drawing.Size(723, 24)
        Me.Pan_AvertModifInterdite.TabIndex = 1
        '
        'PicBox_Avertissement
        '
        Me.PicBox_Avertissement.BackColor = System.Drawing.Color.Transparent
        Me.PicBox_Avertissement.Image = CType(resources.GetObject("PicBox_Avertissement.Image"), System.Drawing.Image)
        Me.PicBox_Avertissement.Location = New System.Drawing.Point(0, 2)
        Me.PicBox_Avertissement.Name = "PicBox_Avertissement"
        Me.PicBox_Avertissement.Size = New System.Drawing.Size(22, 16)
        Me.PicBox_Avertissement.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicBox_Avertissement.TabIndex = 1
        Me.PicBox_Avertissement.TabStop = False
        '
        'Lbl_Avertissement
        '
        Me.Lbl_Avertissement.Location = New System.Drawing.Point(28, 2)
        Me.Lbl_Avertissement.Name = "Lbl_Avertissement"
        Me.Lbl_Avertissement.Size = New System.Drawing.Size(668, 16)
        Me.Lbl_Avertissement.TabIndex = 0
        Me.Lbl_Avertissement.Values.Text = "ATTENTION : Cette autorisation de prélèvement automatique n'est pas modifiable ca" & _
            "r vous ne disposez pas de droits de type <{0}>"
        '
        'dBindTiers
        '
        Me.dBindTiers.DataSource = GetType(InterServices.Objets.Tiers)
        '
        'MajAdhPrelAuto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BanniereImage = CType(resources.GetObject("$this.BanniereImage"), System.Drawing.Image)
        Me.BanniereTexte = "Cette fenêtre vous permet de modifier les éléments d'une autorisation de prélèveme" & _
            "nt automatique"
        Me.BanniereTitre = "Mise à jour de l'autorisation de prélèvement automatique n°{0}"
        Me.ClientSize = New System.Drawing.Size(809, 348)
        Me.Controls.Add(Me.Pan_AvertModifInterdite)
        Me.Controls.Add(Me.btnFermer)
        Me.Controls.Add(Me.hgrGeneral)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MajAdhPrelAuto"
        Me.ShowBanniere = True
        Me.ShowSizeGrip = False
        Me.ShowStatusStrip = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Visualisation et mise à jour d'une autorisation de prélèvement automatique"
        Me.Controls.SetChildIndex(Me.hgrGeneral, 0)
        Me.Controls.SetChildIndex(Me.btnFermer, 0)
        Me.Controls.SetChildIndex(Me.Pan_AvertModifInterdite, 0)
        CType(Me.hgrGeneral.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hgrGeneral.Panel.ResumeLayout(False)
        CType(Me.hgrGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBIC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBindAdhPrelAuto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIBAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDetenteur, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CtlRib_Rib, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Txt_Observations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DtPick_DtDebAut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Txt_Organisme, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbCatPrest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DtPick_DtFinAut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pan_AvertModifInterdite, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pan_AvertModifInterdite.ResumeLayout(False)
        Me.Pan_AvertModifInterdite.PerformLayout()
        CType(Me.PicBox_Avertissement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBindTiers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents dBindAdhPrelAuto As System.Windows.Forms.BindingSource
    Private WithEvents btnFermer As Krypton.Toolkit.KryptonButton
    Private WithEvents hgrGeneral As Krypton.Toolkit.KryptonHeaderGroup
    Private WithEvents Btn_Annuler As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Enregistrer As Krypton.Toolkit.KryptonButton
    Private WithEvents Pan_AvertModifInterdite As Krypton.Toolkit.KryptonPanel
    Private WithEvents PicBox_Avertissement As System.Windows.Forms.PictureBox
    Private WithEvents Lbl_Avertissement As Krypton.Toolkit.KryptonLabel
    Private WithEvents dBindTiers As System.Windows.Forms.BindingSource
    Private WithEvents cmbDetenteur As TiersDetenteurSelector
    Private WithEvents CtlRib_Rib As CtlRib
    Private WithEvents Txt_Observations As LabeledTextBox
    Private WithEvents DtPick_DtDebAut As LabeledDateSelector
    Private WithEvents Txt_Organisme As LabeledTextBox
    Private WithEvents cmbCatPrest As LabeledComboBox
    Private WithEvents DtPick_DtFinAut As LabeledDateSelector
    Private WithEvents txtBIC As LabeledTextBox
    Private WithEvents txtIBAN As LabeledTextBox
End Class
End Namespace
