Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CtlFactureMajPaiement
    Inherits GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl

    'Requise par le Concepteur de formulaire Windows
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur de formulaires Windows
    'Elle peut être modifiée à l'aide du Concepteur de formulaires Windows.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(CtlFactureMajPaiement))
        Txt_LibTypeValidation = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        dBind_Paiement = New BindingSource(components)
        Ck_EstAutomatique = New Krypton.Toolkit.KryptonCheckBox()
        Lbl_IDPaiement = New Krypton.Toolkit.KryptonLabel()
        Lbl_IDPaiement_Tit = New Krypton.Toolkit.KryptonLabel()
        DtPick_DtValidation = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
        Txt_LibBordereau = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        cmbTypePaiement = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        DtPick_DtPaiement = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
        Txt_MontantPaye = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Btn_NewArticle = New Krypton.Toolkit.KryptonButton()
        Txt_Detail = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Btn_EffacerArticle = New Krypton.Toolkit.KryptonButton()
        Btn_SupprimerArticle = New Krypton.Toolkit.KryptonButton()
        Btn_ModifierArticle = New Krypton.Toolkit.KryptonButton()
        Btn_AjouterArticle = New Krypton.Toolkit.KryptonButton()
        Lbl_Titre = New Krypton.Toolkit.KryptonLabel()
        CType(Txt_LibTypeValidation, ComponentModel.ISupportInitialize).BeginInit()
        CType(dBind_Paiement, ComponentModel.ISupportInitialize).BeginInit()
        CType(DtPick_DtValidation, ComponentModel.ISupportInitialize).BeginInit()
        CType(Txt_LibBordereau, ComponentModel.ISupportInitialize).BeginInit()
        CType(cmbTypePaiement, ComponentModel.ISupportInitialize).BeginInit()
        CType(DtPick_DtPaiement, ComponentModel.ISupportInitialize).BeginInit()
        CType(Txt_MontantPaye, ComponentModel.ISupportInitialize).BeginInit()
        CType(Txt_Detail, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' Txt_LibTypeValidation
        Txt_LibTypeValidation.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Txt_LibTypeValidation.DataBindings.Add(New Binding("Text", dBind_Paiement, "LibelleTypeValidation", True, DataSourceUpdateMode.OnPropertyChanged))
        Txt_LibTypeValidation.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Txt_LibTypeValidation.LabelText = "par"
        Txt_LibTypeValidation.Location = New Point(384, 45)
        Txt_LibTypeValidation.MaxLength = 255
        Txt_LibTypeValidation.Name = "Txt_LibTypeValidation"
        Txt_LibTypeValidation.ReadOnly = True
        Txt_LibTypeValidation.Size = New Size(138, 22)
        Txt_LibTypeValidation.TabIndex = 13
        Txt_LibTypeValidation.TextBackColor = Color.Empty
        ' dBind_Paiement
        dBind_Paiement.DataSource = GetType(Lordaren.Facturation.Objets.Paiement)
        ' Ck_EstAutomatique
        Ck_EstAutomatique.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Ck_EstAutomatique.DataBindings.Add(New Binding("Checked", dBind_Paiement, "EstAutomatique", True))
        Ck_EstAutomatique.Enabled = False
        Ck_EstAutomatique.Location = New Point(419, 74)
        Ck_EstAutomatique.Name = "Ck_EstAutomatique"
        Ck_EstAutomatique.Size = New Size(100, 20)
        Ck_EstAutomatique.TabIndex = 21
        Ck_EstAutomatique.Values.Text = "Créé automat."
        ' Lbl_IDPaiement
        Lbl_IDPaiement.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Lbl_IDPaiement.DataBindings.Add(New Binding("Text", dBind_Paiement, "IdPaiement", True, DataSourceUpdateMode.OnPropertyChanged))
        Lbl_IDPaiement.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Lbl_IDPaiement.ForeColor = Color.Purple
        Lbl_IDPaiement.Location = New Point(471, 0)
        Lbl_IDPaiement.Name = "Lbl_IDPaiement"
        Lbl_IDPaiement.Size = New Size(50, 20)
        Lbl_IDPaiement.TabIndex = 20
        Lbl_IDPaiement.Values.Text = "999999"
        ' Lbl_IDPaiement_Tit
        Lbl_IDPaiement_Tit.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Lbl_IDPaiement_Tit.ForeColor = Color.Purple
        Lbl_IDPaiement_Tit.Location = New Point(451, 0)
        Lbl_IDPaiement_Tit.Name = "Lbl_IDPaiement_Tit"
        Lbl_IDPaiement_Tit.Size = New Size(29, 20)
        Lbl_IDPaiement_Tit.TabIndex = 19
        Lbl_IDPaiement_Tit.Values.Text = "ID :"
        ' DtPick_DtValidation
        DtPick_DtValidation.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        DtPick_DtValidation.DataBindings.Add(New Binding("Value", dBind_Paiement, "DateValidation", True))
        DtPick_DtValidation.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DtPick_DtValidation.LabelText = "Validé le"
        DtPick_DtValidation.Location = New Point(243, 44)
        DtPick_DtValidation.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        DtPick_DtValidation.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        DtPick_DtValidation.Name = "DtPick_DtValidation"
        DtPick_DtValidation.ReadOnly = True
        DtPick_DtValidation.Size = New Size(134, 21)
        DtPick_DtValidation.TabIndex = 11
        ' Txt_LibBordereau
        Txt_LibBordereau.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Txt_LibBordereau.DataBindings.Add(New Binding("Text", dBind_Paiement, "LibelleBordereau", True, DataSourceUpdateMode.OnPropertyChanged))
        Txt_LibBordereau.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Txt_LibBordereau.LabelText = "n°"
        Txt_LibBordereau.Location = New Point(421, 19)
        Txt_LibBordereau.MaxLength = 255
        Txt_LibBordereau.Name = "Txt_LibBordereau"
        Txt_LibBordereau.ReadOnly = True
        Txt_LibBordereau.Size = New Size(101, 22)
        Txt_LibBordereau.TabIndex = 7
        Txt_LibBordereau.TextBackColor = Color.Empty
        ' cmbTypePaiement
        cmbTypePaiement.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        cmbTypePaiement.BackColor = Color.White
        cmbTypePaiement.DataBindings.Add(New Binding("SelectedValue", dBind_Paiement, "CodeTypePaiement", True, DataSourceUpdateMode.OnPropertyChanged))
        cmbTypePaiement.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        cmbTypePaiement.Location = New Point(269, 19)
        cmbTypePaiement.Name = "cmbTypePaiement"
        cmbTypePaiement.Size = New Size(146, 22)
        cmbTypePaiement.TabIndex = 5
        cmbTypePaiement.Titre = "par"
        ' DtPick_DtPaiement
        DtPick_DtPaiement.DataBindings.Add(New Binding("Value", dBind_Paiement, "DatePaiement", True, DataSourceUpdateMode.OnPropertyChanged, Nothing, "d", New Globalization.CultureInfo("fr-FR")))
        DtPick_DtPaiement.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DtPick_DtPaiement.LabelText = "payé le"
        DtPick_DtPaiement.Location = New Point(139, 19)
        DtPick_DtPaiement.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        DtPick_DtPaiement.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        DtPick_DtPaiement.Name = "DtPick_DtPaiement"
        DtPick_DtPaiement.Size = New Size(124, 21)
        DtPick_DtPaiement.TabIndex = 3
        ' Txt_MontantPaye
        Txt_MontantPaye.DataBindings.Add(New Binding("Text", dBind_Paiement, "MontantPaye", True, DataSourceUpdateMode.OnPropertyChanged, Nothing, "C2", New Globalization.CultureInfo("fr-FR")))
        Txt_MontantPaye.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Txt_MontantPaye.LabelText = "Montant"
        Txt_MontantPaye.Location = New Point(6, 19)
        Txt_MontantPaye.MaxLength = 32767
        Txt_MontantPaye.Name = "Txt_MontantPaye"
        Txt_MontantPaye.Size = New Size(129, 22)
        Txt_MontantPaye.TabIndex = 1
        Txt_MontantPaye.TextBackColor = Color.Empty
        ' Btn_NewArticle
        Btn_NewArticle.Location = New Point(4, 69)
        Btn_NewArticle.Name = "Btn_NewArticle"
        Btn_NewArticle.Size = New Size(76, 26)
        Btn_NewArticle.StateCommon.Content.Image.ImageH = Krypton.Toolkit.PaletteRelativeAlign.Near
        Btn_NewArticle.StateCommon.Content.ShortText.MultiLineH = Krypton.Toolkit.PaletteRelativeAlign.Far
        Btn_NewArticle.TabIndex = 14
        Btn_NewArticle.Values.DropDownArrowColor = Color.Empty
        Btn_NewArticle.Values.Image = CType(resources.GetObject("Btn_NewArticle.Values.Image"), Image)
        Btn_NewArticle.Values.Text = "Nouveau"
        ' Txt_Detail
        Txt_Detail.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Txt_Detail.DataBindings.Add(New Binding("Text", dBind_Paiement, "Detail", True, DataSourceUpdateMode.OnPropertyChanged))
        Txt_Detail.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Txt_Detail.LabelText = "Détails"
        Txt_Detail.Location = New Point(6, 44)
        Txt_Detail.MaxLength = 255
        Txt_Detail.Name = "Txt_Detail"
        Txt_Detail.Size = New Size(231, 22)
        Txt_Detail.TabIndex = 9
        Txt_Detail.TextBackColor = Color.Empty
        ' Btn_EffacerArticle
        Btn_EffacerArticle.Enabled = False
        Btn_EffacerArticle.Location = New Point(344, 69)
        Btn_EffacerArticle.Name = "Btn_EffacerArticle"
        Btn_EffacerArticle.Size = New Size(66, 26)
        Btn_EffacerArticle.StateCommon.Content.Image.ImageH = Krypton.Toolkit.PaletteRelativeAlign.Near
        Btn_EffacerArticle.StateCommon.Content.ShortText.MultiLineH = Krypton.Toolkit.PaletteRelativeAlign.Far
        Btn_EffacerArticle.TabIndex = 18
        Btn_EffacerArticle.Values.DropDownArrowColor = Color.Empty
        Btn_EffacerArticle.Values.Image = CType(resources.GetObject("Btn_EffacerArticle.Values.Image"), Image)
        Btn_EffacerArticle.Values.Text = "Effacer"
        ' Btn_SupprimerArticle
        Btn_SupprimerArticle.Enabled = False
        Btn_SupprimerArticle.Location = New Point(253, 69)
        Btn_SupprimerArticle.Name = "Btn_SupprimerArticle"
        Btn_SupprimerArticle.Size = New Size(86, 26)
        Btn_SupprimerArticle.StateCommon.Content.Image.ImageH = Krypton.Toolkit.PaletteRelativeAlign.Near
        Btn_SupprimerArticle.StateCommon.Content.ShortText.MultiLineH = Krypton.Toolkit.PaletteRelativeAlign.Far
        Btn_SupprimerArticle.TabIndex = 17
        Btn_SupprimerArticle.Values.DropDownArrowColor = Color.Empty
        Btn_SupprimerArticle.Values.Image = CType(resources.GetObject("Btn_SupprimerArticle.Values.Image"), Image)
        Btn_SupprimerArticle.Values.Text = "Supprimer"
        ' Btn_ModifierArticle
        Btn_ModifierArticle.Enabled = False
        Btn_ModifierArticle.Location = New Point(164, 69)
        Btn_ModifierArticle.Name = "Btn_ModifierArticle"
        Btn_ModifierArticle.Size = New Size(84, 26)
        Btn_ModifierArticle.StateCommon.Content.Image.ImageH = Krypton.Toolkit.PaletteRelativeAlign.Near
        Btn_ModifierArticle.StateCommon.Content.ShortText.MultiLineH = Krypton.Toolkit.PaletteRelativeAlign.Far
        Btn_ModifierArticle.TabIndex = 16
        Btn_ModifierArticle.Values.DropDownArrowColor = Color.Empty
        Btn_ModifierArticle.Values.Image = CType(resources.GetObject("Btn_ModifierArticle.Values.Image"), Image)
        Btn_ModifierArticle.Values.Text = "Modifier"
        ' Btn_AjouterArticle
        Btn_AjouterArticle.Enabled = False
        Btn_AjouterArticle.Location = New Point(85, 69)
        Btn_AjouterArticle.Name = "Btn_AjouterArticle"
        Btn_AjouterArticle.Size = New Size(74, 26)
        Btn_AjouterArticle.StateCommon.Content.Image.ImageH = Krypton.Toolkit.PaletteRelativeAlign.Near
        Btn_AjouterArticle.StateCommon.Content.ShortText.MultiLineH = Krypton.Toolkit.PaletteRelativeAlign.Far
        Btn_AjouterArticle.TabIndex = 15
        Btn_AjouterArticle.Values.DropDownArrowColor = Color.Empty
        Btn_AjouterArticle.Values.Image = CType(resources.GetObject("Btn_AjouterArticle.Values.Image"), Image)
        Btn_AjouterArticle.Values.Text = "Ajouter"
        ' Lbl_Titre
        Lbl_Titre.ForeColor = Color.Purple
        Lbl_Titre.Location = New Point(0, 0)
        Lbl_Titre.Name = "Lbl_Titre"
        Lbl_Titre.Size = New Size(204, 20)
        Lbl_Titre.TabIndex = 22
        Lbl_Titre.Values.Text = "Saisie / Modification d'un paiement"
        ' CtlFactureMajPaiement
        AutoScaleDimensions = New SizeF(6F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        Controls.Add(Lbl_Titre)
        Controls.Add(Txt_LibTypeValidation)
        Controls.Add(Ck_EstAutomatique)
        Controls.Add(Lbl_IDPaiement)
        Controls.Add(Lbl_IDPaiement_Tit)
        Controls.Add(DtPick_DtValidation)
        Controls.Add(Txt_LibBordereau)
        Controls.Add(cmbTypePaiement)
        Controls.Add(DtPick_DtPaiement)
        Controls.Add(Txt_MontantPaye)
        Controls.Add(Btn_NewArticle)
        Controls.Add(Txt_Detail)
        Controls.Add(Btn_EffacerArticle)
        Controls.Add(Btn_SupprimerArticle)
        Controls.Add(Btn_ModifierArticle)
        Controls.Add(Btn_AjouterArticle)
        Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        MaximumSize = New Size(1000, 99)
        MinimumSize = New Size(514, 99)
        Name = "CtlFactureMajPaiement"
        Size = New Size(528, 99)
        CType(Txt_LibTypeValidation, ComponentModel.ISupportInitialize).EndInit()
        CType(dBind_Paiement, ComponentModel.ISupportInitialize).EndInit()
        CType(DtPick_DtValidation, ComponentModel.ISupportInitialize).EndInit()
        CType(Txt_LibBordereau, ComponentModel.ISupportInitialize).EndInit()
        CType(cmbTypePaiement, ComponentModel.ISupportInitialize).EndInit()
        CType(DtPick_DtPaiement, ComponentModel.ISupportInitialize).EndInit()
        CType(Txt_MontantPaye, ComponentModel.ISupportInitialize).EndInit()
        CType(Txt_Detail, ComponentModel.ISupportInitialize).EndInit()
        CType(Me, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Private WithEvents Btn_NewArticle As Krypton.Toolkit.KryptonButton
    Private WithEvents Txt_Detail As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents Btn_EffacerArticle As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_SupprimerArticle As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_ModifierArticle As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_AjouterArticle As Krypton.Toolkit.KryptonButton
    Private WithEvents dBind_Paiement As BindingSource
    Private WithEvents DtPick_DtPaiement As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents Txt_MontantPaye As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents cmbTypePaiement As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Private WithEvents Txt_LibBordereau As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents Txt_LibTypeValidation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents DtPick_DtValidation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents Lbl_IDPaiement_Tit As Krypton.Toolkit.KryptonLabel
    Private WithEvents Lbl_IDPaiement As Krypton.Toolkit.KryptonLabel
    Private WithEvents Ck_EstAutomatique As Krypton.Toolkit.KryptonCheckBox
    Private WithEvents Lbl_Titre As Krypton.Toolkit.KryptonLabel

End Class
End Namespace
