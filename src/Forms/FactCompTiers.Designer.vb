Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FactCompTiers
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(FactCompTiers))
        dBindFacture = New BindingSource(components)
        Txt_Ede_Commune = New Krypton.Toolkit.KryptonTextBox()
        Txt_Ede_Adresse2 = New Krypton.Toolkit.KryptonTextBox()
        Txt_Ede_CPostal = New Krypton.Toolkit.KryptonTextBox()
        Txt_Ede_Adresse = New Krypton.Toolkit.KryptonTextBox()
        Txt_Ede_Nom = New Krypton.Toolkit.KryptonTextBox()
        Txt_Ede_Civilite = New Krypton.Toolkit.KryptonTextBox()
        dBindCA67 = New BindingSource(components)
        Txt_Ca67_Commune = New Krypton.Toolkit.KryptonTextBox()
        dBindCaAdresse = New BindingSource(components)
        Txt_Ca67_Adresse2 = New Krypton.Toolkit.KryptonTextBox()
        Txt_Ca67_CPostal = New Krypton.Toolkit.KryptonTextBox()
        Txt_Ca67_Adresse = New Krypton.Toolkit.KryptonTextBox()
        Txt_Ca67_Nom = New Krypton.Toolkit.KryptonTextBox()
        Txt_Ca67_Civilite = New Krypton.Toolkit.KryptonTextBox()
        Lbl_TiersCa67NotFound = New Krypton.Toolkit.KryptonLabel()
        Panel1 = New Panel()
        dNavListe = New BindingNavigator(components)
        dBindListe = New BindingSource(components)
        BindingNavigatorCountItem = New ToolStripLabel()
        BindingNavigatorMoveFirstItem = New ToolStripButton()
        BindingNavigatorMovePreviousItem = New ToolStripButton()
        BindingNavigatorSeparator = New ToolStripSeparator()
        BindingNavigatorPositionItem = New ToolStripTextBox()
        BindingNavigatorSeparator1 = New ToolStripSeparator()
        BindingNavigatorMoveNextItem = New ToolStripButton()
        BindingNavigatorMoveLastItem = New ToolStripButton()
        Btn_Fermer = New Krypton.Toolkit.KryptonButton()
        GrpBox_Ca67 = New Krypton.Toolkit.KryptonGroup()
        LabeledTextBox2 = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        LabeledTextBox3 = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        KryptonLabel3 = New Krypton.Toolkit.KryptonLabel()
        KryptonTextBox1 = New Krypton.Toolkit.KryptonTextBox()
        KryptonTextBox2 = New Krypton.Toolkit.KryptonTextBox()
        KryptonTextBox3 = New Krypton.Toolkit.KryptonTextBox()
        KryptonTextBox4 = New Krypton.Toolkit.KryptonTextBox()
        KryptonLabel1 = New Krypton.Toolkit.KryptonLabel()
        KryptonTextBox5 = New Krypton.Toolkit.KryptonTextBox()
        KryptonLabel2 = New Krypton.Toolkit.KryptonLabel()
        KryptonTextBox6 = New Krypton.Toolkit.KryptonTextBox()
        KryptonTextBox7 = New Krypton.Toolkit.KryptonTextBox()
        KryptonTextBox8 = New Krypton.Toolkit.KryptonTextBox()
        GrpBox_Elevage = New Krypton.Toolkit.KryptonGroup()
        txt_Model = New Krypton.Toolkit.KryptonTextBox()
        LabeledTextBox1 = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        KryptonLabel4 = New Krypton.Toolkit.KryptonLabel()
        CType(dBindFacture, ComponentModel.ISupportInitialize).BeginInit()
        CType(dBindCA67, ComponentModel.ISupportInitialize).BeginInit()
        CType(dBindCaAdresse, ComponentModel.ISupportInitialize).BeginInit()
        Panel1.SuspendLayout()
        CType(dNavListe, ComponentModel.ISupportInitialize).BeginInit()
        dNavListe.SuspendLayout()
        CType(dBindListe, ComponentModel.ISupportInitialize).BeginInit()
        CType(GrpBox_Ca67, ComponentModel.ISupportInitialize).BeginInit()
        CType(GrpBox_Ca67.Panel, ComponentModel.ISupportInitialize).BeginInit()
        GrpBox_Ca67.Panel.SuspendLayout()
        CType(LabeledTextBox2, ComponentModel.ISupportInitialize).BeginInit()
        CType(LabeledTextBox3, ComponentModel.ISupportInitialize).BeginInit()
        CType(GrpBox_Elevage, ComponentModel.ISupportInitialize).BeginInit()
        CType(GrpBox_Elevage.Panel, ComponentModel.ISupportInitialize).BeginInit()
        GrpBox_Elevage.Panel.SuspendLayout()
        CType(LabeledTextBox1, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' dBindFacture
        ' 
        dBindFacture.AllowNew = False
        dBindFacture.DataSource = GetType(Objets.Facture)
        ' 
        ' Txt_Ede_Commune
        ' 
        Txt_Ede_Commune.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Txt_Ede_Commune.DataBindings.Add(New Binding("Text", dBindFacture, "Commune", True))
        Txt_Ede_Commune.Location = New Point(73, 138)
        Txt_Ede_Commune.Name = "Txt_Ede_Commune"
        Txt_Ede_Commune.ReadOnly = True
        Txt_Ede_Commune.Size = New Size(197, 23)
        Txt_Ede_Commune.TabIndex = 8
        Txt_Ede_Commune.TabStop = False
        ' 
        ' Txt_Ede_Adresse2
        ' 
        Txt_Ede_Adresse2.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Txt_Ede_Adresse2.DataBindings.Add(New Binding("Text", dBindFacture, "Adresse2", True))
        Txt_Ede_Adresse2.Location = New Point(4, 112)
        Txt_Ede_Adresse2.Name = "Txt_Ede_Adresse2"
        Txt_Ede_Adresse2.ReadOnly = True
        Txt_Ede_Adresse2.Size = New Size(266, 23)
        Txt_Ede_Adresse2.TabIndex = 6
        Txt_Ede_Adresse2.TabStop = False
        ' 
        ' Txt_Ede_CPostal
        ' 
        Txt_Ede_CPostal.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Txt_Ede_CPostal.DataBindings.Add(New Binding("Text", dBindFacture, "CodePostal", True))
        Txt_Ede_CPostal.Location = New Point(4, 138)
        Txt_Ede_CPostal.Name = "Txt_Ede_CPostal"
        Txt_Ede_CPostal.ReadOnly = True
        Txt_Ede_CPostal.Size = New Size(63, 23)
        Txt_Ede_CPostal.TabIndex = 7
        Txt_Ede_CPostal.TabStop = False
        ' 
        ' Txt_Ede_Adresse
        ' 
        Txt_Ede_Adresse.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Txt_Ede_Adresse.DataBindings.Add(New Binding("Text", dBindFacture, "Adresse1", True))
        Txt_Ede_Adresse.Location = New Point(4, 86)
        Txt_Ede_Adresse.Name = "Txt_Ede_Adresse"
        Txt_Ede_Adresse.ReadOnly = True
        Txt_Ede_Adresse.Size = New Size(266, 23)
        Txt_Ede_Adresse.TabIndex = 5
        Txt_Ede_Adresse.TabStop = False
        ' 
        ' Txt_Ede_Nom
        ' 
        Txt_Ede_Nom.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Txt_Ede_Nom.DataBindings.Add(New Binding("Text", dBindFacture, "Nom", True))
        Txt_Ede_Nom.Location = New Point(73, 60)
        Txt_Ede_Nom.Name = "Txt_Ede_Nom"
        Txt_Ede_Nom.ReadOnly = True
        Txt_Ede_Nom.Size = New Size(197, 23)
        Txt_Ede_Nom.TabIndex = 4
        Txt_Ede_Nom.TabStop = False
        ' 
        ' Txt_Ede_Civilite
        ' 
        Txt_Ede_Civilite.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Txt_Ede_Civilite.DataBindings.Add(New Binding("Text", dBindFacture, "Civilite", True))
        Txt_Ede_Civilite.Location = New Point(4, 60)
        Txt_Ede_Civilite.Name = "Txt_Ede_Civilite"
        Txt_Ede_Civilite.ReadOnly = True
        Txt_Ede_Civilite.Size = New Size(63, 23)
        Txt_Ede_Civilite.TabIndex = 3
        Txt_Ede_Civilite.TabStop = False
        ' 
        ' dBindCA67
        ' 
        dBindCA67.DataSource = GetType(Lordaren.Octagri.Objets.EntrepriseOctagri)
        ' 
        ' Txt_Ca67_Commune
        ' 
        Txt_Ca67_Commune.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Txt_Ca67_Commune.DataBindings.Add(New Binding("Text", dBindCaAdresse, "Commune", True))
        Txt_Ca67_Commune.Location = New Point(72, 138)
        Txt_Ca67_Commune.Name = "Txt_Ca67_Commune"
        Txt_Ca67_Commune.ReadOnly = True
        Txt_Ca67_Commune.Size = New Size(197, 23)
        Txt_Ca67_Commune.TabIndex = 10
        Txt_Ca67_Commune.TabStop = False
        ' 
        ' dBindCaAdresse
        ' 
        dBindCaAdresse.DataSource = GetType(GallaTor.Domain.Entities.IAdresse)
        ' 
        ' Txt_Ca67_Adresse2
        ' 
        Txt_Ca67_Adresse2.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Txt_Ca67_Adresse2.DataBindings.Add(New Binding("Text", dBindCaAdresse, "Adresse2", True))
        Txt_Ca67_Adresse2.Location = New Point(3, 112)
        Txt_Ca67_Adresse2.Name = "Txt_Ca67_Adresse2"
        Txt_Ca67_Adresse2.ReadOnly = True
        Txt_Ca67_Adresse2.Size = New Size(266, 23)
        Txt_Ca67_Adresse2.TabIndex = 8
        Txt_Ca67_Adresse2.TabStop = False
        ' 
        ' Txt_Ca67_CPostal
        ' 
        Txt_Ca67_CPostal.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Txt_Ca67_CPostal.DataBindings.Add(New Binding("Text", dBindCaAdresse, "CodePostal", True))
        Txt_Ca67_CPostal.Location = New Point(4, 138)
        Txt_Ca67_CPostal.Name = "Txt_Ca67_CPostal"
        Txt_Ca67_CPostal.ReadOnly = True
        Txt_Ca67_CPostal.Size = New Size(63, 23)
        Txt_Ca67_CPostal.TabIndex = 9
        Txt_Ca67_CPostal.TabStop = False
        ' 
        ' Txt_Ca67_Adresse
        ' 
        Txt_Ca67_Adresse.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Txt_Ca67_Adresse.BackColor = SystemColors.Control
        Txt_Ca67_Adresse.DataBindings.Add(New Binding("Text", dBindCaAdresse, "Adresse1", True))
        Txt_Ca67_Adresse.Location = New Point(3, 86)
        Txt_Ca67_Adresse.Name = "Txt_Ca67_Adresse"
        Txt_Ca67_Adresse.ReadOnly = True
        Txt_Ca67_Adresse.Size = New Size(266, 23)
        Txt_Ca67_Adresse.TabIndex = 7
        Txt_Ca67_Adresse.TabStop = False
        ' 
        ' Txt_Ca67_Nom
        ' 
        Txt_Ca67_Nom.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Txt_Ca67_Nom.DataBindings.Add(New Binding("Text", dBindCaAdresse, "Nom", True))
        Txt_Ca67_Nom.Location = New Point(72, 60)
        Txt_Ca67_Nom.Name = "Txt_Ca67_Nom"
        Txt_Ca67_Nom.ReadOnly = True
        Txt_Ca67_Nom.Size = New Size(197, 23)
        Txt_Ca67_Nom.TabIndex = 6
        Txt_Ca67_Nom.TabStop = False
        ' 
        ' Txt_Ca67_Civilite
        ' 
        Txt_Ca67_Civilite.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Txt_Ca67_Civilite.DataBindings.Add(New Binding("Text", dBindCaAdresse, "Civilite", True))
        Txt_Ca67_Civilite.Location = New Point(4, 60)
        Txt_Ca67_Civilite.Name = "Txt_Ca67_Civilite"
        Txt_Ca67_Civilite.ReadOnly = True
        Txt_Ca67_Civilite.Size = New Size(63, 23)
        Txt_Ca67_Civilite.TabIndex = 5
        Txt_Ca67_Civilite.TabStop = False
        ' 
        ' Lbl_TiersCa67NotFound
        ' 
        Lbl_TiersCa67NotFound.AutoSize = False
        Lbl_TiersCa67NotFound.BackColor = Color.FromArgb(CByte(255), CByte(224), CByte(192))
        Lbl_TiersCa67NotFound.Font = New Font("Arial", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Lbl_TiersCa67NotFound.ForeColor = Color.Red
        Lbl_TiersCa67NotFound.Location = New Point(295, 126)
        Lbl_TiersCa67NotFound.Name = "Lbl_TiersCa67NotFound"
        Lbl_TiersCa67NotFound.Size = New Size(262, 42)
        Lbl_TiersCa67NotFound.StateCommon.ShortText.MultiLine = Krypton.Toolkit.InheritBool.[True]
        Lbl_TiersCa67NotFound.StateCommon.ShortText.MultiLineH = Krypton.Toolkit.PaletteRelativeAlign.Center
        Lbl_TiersCa67NotFound.TabIndex = 4
        Lbl_TiersCa67NotFound.Values.Text = "Impossible de récupérer les informations de la" & vbCrLf & "Base Chambre pour ce tiers"
        ' 
        ' Panel1
        ' 
        Panel1.BackColor = Color.Transparent
        Panel1.Controls.Add(dNavListe)
        Panel1.Location = New Point(162, 262)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(203, 29)
        Panel1.TabIndex = 11
        ' 
        ' dNavListe
        ' 
        dNavListe.AddNewItem = Nothing
        dNavListe.BindingSource = dBindListe
        dNavListe.CanOverflow = False
        dNavListe.CountItem = BindingNavigatorCountItem
        dNavListe.DeleteItem = Nothing
        dNavListe.Font = New Font("Segoe UI", 9F)
        dNavListe.GripStyle = ToolStripGripStyle.Hidden
        dNavListe.Items.AddRange(New ToolStripItem() {BindingNavigatorMoveFirstItem, BindingNavigatorMovePreviousItem, BindingNavigatorSeparator, BindingNavigatorPositionItem, BindingNavigatorCountItem, BindingNavigatorSeparator1, BindingNavigatorMoveNextItem, BindingNavigatorMoveLastItem})
        dNavListe.LayoutStyle = ToolStripLayoutStyle.HorizontalStackWithOverflow
        dNavListe.Location = New Point(0, 0)
        dNavListe.MoveFirstItem = BindingNavigatorMoveFirstItem
        dNavListe.MoveLastItem = BindingNavigatorMoveLastItem
        dNavListe.MoveNextItem = BindingNavigatorMoveNextItem
        dNavListe.MovePreviousItem = BindingNavigatorMovePreviousItem
        dNavListe.Name = "dNavListe"
        dNavListe.PositionItem = BindingNavigatorPositionItem
        dNavListe.Size = New Size(203, 25)
        dNavListe.TabIndex = 0
        dNavListe.Text = "BindingNavigator1"
        ' 
        ' dBindListe
        ' 
        dBindListe.AllowNew = False
        ' 
        ' BindingNavigatorCountItem
        ' 
        BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        BindingNavigatorCountItem.Size = New Size(40, 22)
        BindingNavigatorCountItem.Text = "sur {0}"
        ' 
        ' BindingNavigatorMoveFirstItem
        ' 
        BindingNavigatorMoveFirstItem.DisplayStyle = ToolStripItemDisplayStyle.Image
        BindingNavigatorMoveFirstItem.Image = CType(resources.GetObject("BindingNavigatorMoveFirstItem.Image"), Image)
        BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        BindingNavigatorMoveFirstItem.RightToLeftAutoMirrorImage = True
        BindingNavigatorMoveFirstItem.Size = New Size(23, 22)
        BindingNavigatorMoveFirstItem.Text = "Premier"
        ' 
        ' BindingNavigatorMovePreviousItem
        ' 
        BindingNavigatorMovePreviousItem.DisplayStyle = ToolStripItemDisplayStyle.Image
        BindingNavigatorMovePreviousItem.Image = CType(resources.GetObject("BindingNavigatorMovePreviousItem.Image"), Image)
        BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        BindingNavigatorMovePreviousItem.RightToLeftAutoMirrorImage = True
        BindingNavigatorMovePreviousItem.Size = New Size(23, 22)
        BindingNavigatorMovePreviousItem.Text = "Précédent"
        ' 
        ' BindingNavigatorSeparator
        ' 
        BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        BindingNavigatorSeparator.Size = New Size(6, 25)
        ' 
        ' BindingNavigatorPositionItem
        ' 
        BindingNavigatorPositionItem.AccessibleName = "Position"
        BindingNavigatorPositionItem.AutoSize = False
        BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        BindingNavigatorPositionItem.Size = New Size(50, 21)
        BindingNavigatorPositionItem.Text = "0"
        BindingNavigatorPositionItem.TextBoxTextAlign = HorizontalAlignment.Center
        ' 
        ' BindingNavigatorSeparator1
        ' 
        BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        BindingNavigatorSeparator1.Size = New Size(6, 25)
        ' 
        ' BindingNavigatorMoveNextItem
        ' 
        BindingNavigatorMoveNextItem.DisplayStyle = ToolStripItemDisplayStyle.Image
        BindingNavigatorMoveNextItem.Image = CType(resources.GetObject("BindingNavigatorMoveNextItem.Image"), Image)
        BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        BindingNavigatorMoveNextItem.RightToLeftAutoMirrorImage = True
        BindingNavigatorMoveNextItem.Size = New Size(23, 22)
        BindingNavigatorMoveNextItem.Text = "Suivant"
        ' 
        ' BindingNavigatorMoveLastItem
        ' 
        BindingNavigatorMoveLastItem.DisplayStyle = ToolStripItemDisplayStyle.Image
        BindingNavigatorMoveLastItem.Image = CType(resources.GetObject("BindingNavigatorMoveLastItem.Image"), Image)
        BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        BindingNavigatorMoveLastItem.RightToLeftAutoMirrorImage = True
        BindingNavigatorMoveLastItem.Size = New Size(23, 22)
        BindingNavigatorMoveLastItem.Text = "Dernier"
        ' 
        ' Btn_Fermer
        ' 
        Btn_Fermer.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Btn_Fermer.Location = New Point(509, 262)
        Btn_Fermer.Name = "Btn_Fermer"
        Btn_Fermer.Size = New Size(71, 25)
        Btn_Fermer.StateCommon.Content.Image.ImageH = Krypton.Toolkit.PaletteRelativeAlign.Near
        Btn_Fermer.StateCommon.Content.ShortText.TextH = Krypton.Toolkit.PaletteRelativeAlign.Far
        Btn_Fermer.TabIndex = 5
        Btn_Fermer.Values.DropDownArrowColor = Color.Empty
        Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), Image)
        Btn_Fermer.Values.Text = "Fermer"
        ' 
        ' GrpBox_Ca67
        ' 
        GrpBox_Ca67.Location = New Point(295, 84)
        GrpBox_Ca67.Name = "GrpBox_Ca67"
        ' 
        ' GrpBox_Ca67.Panel
        ' 
        GrpBox_Ca67.Panel.Controls.Add(LabeledTextBox2)
        GrpBox_Ca67.Panel.Controls.Add(LabeledTextBox3)
        GrpBox_Ca67.Panel.Controls.Add(KryptonLabel3)
        GrpBox_Ca67.Panel.Controls.Add(Txt_Ca67_Adresse)
        GrpBox_Ca67.Panel.Controls.Add(Txt_Ca67_Civilite)
        GrpBox_Ca67.Panel.Controls.Add(Txt_Ca67_Nom)
        GrpBox_Ca67.Panel.Controls.Add(Txt_Ca67_CPostal)
        GrpBox_Ca67.Panel.Controls.Add(Txt_Ca67_Commune)
        GrpBox_Ca67.Panel.Controls.Add(Txt_Ca67_Adresse2)
        GrpBox_Ca67.Size = New Size(289, 172)
        GrpBox_Ca67.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) Or Krypton.Toolkit.PaletteDrawBorders.Left) Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        GrpBox_Ca67.StateCommon.Border.Rounding = 7F
        GrpBox_Ca67.TabIndex = 3
        ' 
        ' LabeledTextBox2
        ' 
        LabeledTextBox2.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Opaque
        LabeledTextBox2.DataBindings.Add(New Binding("Text", dBindCA67, "NumeroComptabiliteCA67", True))
        LabeledTextBox2.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LabeledTextBox2.LabelText = "N° Compta."
        LabeledTextBox2.Location = New Point(136, 33)
        LabeledTextBox2.MaxLength = 32767
        LabeledTextBox2.Name = "LabeledTextBox2"
        LabeledTextBox2.ReadOnly = True
        LabeledTextBox2.Size = New Size(131, 22)
        LabeledTextBox2.TabIndex = 10
        LabeledTextBox2.TextAlign = HorizontalAlignment.Center
        LabeledTextBox2.TextBackColor = Color.Empty
        ' 
        ' LabeledTextBox3
        ' 
        LabeledTextBox3.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Opaque
        LabeledTextBox3.DataBindings.Add(New Binding("Text", dBindCA67, "CodeEntrepriseCA67", True))
        LabeledTextBox3.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LabeledTextBox3.LabelText = "Identifiant"
        LabeledTextBox3.Location = New Point(3, 33)
        LabeledTextBox3.MaxLength = 32767
        LabeledTextBox3.Name = "LabeledTextBox3"
        LabeledTextBox3.ReadOnly = True
        LabeledTextBox3.Size = New Size(127, 22)
        LabeledTextBox3.TabIndex = 11
        LabeledTextBox3.TextAlign = HorizontalAlignment.Center
        LabeledTextBox3.TextBackColor = Color.Empty
        ' 
        ' KryptonLabel3
        ' 
        KryptonLabel3.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        KryptonLabel3.Location = New Point(4, 3)
        KryptonLabel3.Name = "KryptonLabel3"
        KryptonLabel3.Size = New Size(241, 29)
        KryptonLabel3.TabIndex = 0
        KryptonLabel3.Values.Text = "Base de données Chambre"
        ' 
        ' KryptonTextBox1
        ' 
        KryptonTextBox1.DataBindings.Add(New Binding("Text", dBindCA67, "CodeEntrepriseCA67", True))
        KryptonTextBox1.Location = New Point(62, 9)
        KryptonTextBox1.Name = "KryptonTextBox1"
        KryptonTextBox1.ReadOnly = True
        KryptonTextBox1.Size = New Size(62, 23)
        KryptonTextBox1.TabIndex = 1
        KryptonTextBox1.TabStop = False
        KryptonTextBox1.TextAlign = HorizontalAlignment.Center
        ' 
        ' KryptonTextBox2
        ' 
        KryptonTextBox2.BackColor = SystemColors.Control
        KryptonTextBox2.DataBindings.Add(New Binding("Text", dBindCA67, "Adresse", True))
        KryptonTextBox2.Location = New Point(3, 61)
        KryptonTextBox2.Name = "KryptonTextBox2"
        KryptonTextBox2.ReadOnly = True
        KryptonTextBox2.Size = New Size(266, 23)
        KryptonTextBox2.TabIndex = 6
        KryptonTextBox2.TabStop = False
        ' 
        ' KryptonTextBox3
        ' 
        KryptonTextBox3.DataBindings.Add(New Binding("Text", dBindCA67, "NumeroComptabiliteCA67", True))
        KryptonTextBox3.Location = New Point(196, 9)
        KryptonTextBox3.Name = "KryptonTextBox3"
        KryptonTextBox3.ReadOnly = True
        KryptonTextBox3.Size = New Size(73, 23)
        KryptonTextBox3.TabIndex = 3
        KryptonTextBox3.TabStop = False
        KryptonTextBox3.TextAlign = HorizontalAlignment.Center
        ' 
        ' KryptonTextBox4
        ' 
        KryptonTextBox4.DataBindings.Add(New Binding("Text", dBindCA67, "Civilite", True))
        KryptonTextBox4.Location = New Point(4, 35)
        KryptonTextBox4.Name = "KryptonTextBox4"
        KryptonTextBox4.ReadOnly = True
        KryptonTextBox4.Size = New Size(63, 23)
        KryptonTextBox4.TabIndex = 4
        KryptonTextBox4.TabStop = False
        ' 
        ' KryptonLabel1
        ' 
        KryptonLabel1.Location = New Point(130, 12)
        KryptonLabel1.Name = "KryptonLabel1"
        KryptonLabel1.Size = New Size(69, 16)
        KryptonLabel1.TabIndex = 2
        KryptonLabel1.Values.Text = "N° Compta."
        ' 
        ' KryptonTextBox5
        ' 
        KryptonTextBox5.DataBindings.Add(New Binding("Text", dBindCA67, "Nom", True))
        KryptonTextBox5.Location = New Point(72, 35)
        KryptonTextBox5.Name = "KryptonTextBox5"
        KryptonTextBox5.ReadOnly = True
        KryptonTextBox5.Size = New Size(197, 23)
        KryptonTextBox5.TabIndex = 5
        KryptonTextBox5.TabStop = False
        ' 
        ' KryptonLabel2
        ' 
        KryptonLabel2.Location = New Point(4, 12)
        KryptonLabel2.Name = "KryptonLabel2"
        KryptonLabel2.Size = New Size(59, 16)
        KryptonLabel2.TabIndex = 0
        KryptonLabel2.Values.Text = "Identifiant"
        ' 
        ' KryptonTextBox6
        ' 
        KryptonTextBox6.DataBindings.Add(New Binding("Text", dBindCA67, "CodePostal", True))
        KryptonTextBox6.Location = New Point(4, 113)
        KryptonTextBox6.Name = "KryptonTextBox6"
        KryptonTextBox6.ReadOnly = True
        KryptonTextBox6.Size = New Size(63, 23)
        KryptonTextBox6.TabIndex = 8
        KryptonTextBox6.TabStop = False
        ' 
        ' KryptonTextBox7
        ' 
        KryptonTextBox7.DataBindings.Add(New Binding("Text", dBindCA67, "Commune", True))
        KryptonTextBox7.Location = New Point(72, 113)
        KryptonTextBox7.Name = "KryptonTextBox7"
        KryptonTextBox7.ReadOnly = True
        KryptonTextBox7.Size = New Size(197, 23)
        KryptonTextBox7.TabIndex = 9
        KryptonTextBox7.TabStop = False
        ' 
        ' KryptonTextBox8
        ' 
        KryptonTextBox8.DataBindings.Add(New Binding("Text", dBindCA67, "Adresse2", True))
        KryptonTextBox8.Location = New Point(3, 87)
        KryptonTextBox8.Name = "KryptonTextBox8"
        KryptonTextBox8.ReadOnly = True
        KryptonTextBox8.Size = New Size(266, 23)
        KryptonTextBox8.TabIndex = 7
        KryptonTextBox8.TabStop = False
        ' 
        ' GrpBox_Elevage
        ' 
        GrpBox_Elevage.Location = New Point(0, 84)
        GrpBox_Elevage.Name = "GrpBox_Elevage"
        ' 
        ' GrpBox_Elevage.Panel
        ' 
        GrpBox_Elevage.Panel.Controls.Add(txt_Model)
        GrpBox_Elevage.Panel.Controls.Add(LabeledTextBox1)
        GrpBox_Elevage.Panel.Controls.Add(KryptonLabel4)
        GrpBox_Elevage.Panel.Controls.Add(Txt_Ede_Nom)
        GrpBox_Elevage.Panel.Controls.Add(Txt_Ede_Civilite)
        GrpBox_Elevage.Panel.Controls.Add(Txt_Ede_Commune)
        GrpBox_Elevage.Panel.Controls.Add(Txt_Ede_Adresse)
        GrpBox_Elevage.Panel.Controls.Add(Txt_Ede_Adresse2)
        GrpBox_Elevage.Panel.Controls.Add(Txt_Ede_CPostal)
        GrpBox_Elevage.Size = New Size(289, 172)
        GrpBox_Elevage.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) Or Krypton.Toolkit.PaletteDrawBorders.Left) Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        GrpBox_Elevage.StateCommon.Border.Rounding = 7F
        GrpBox_Elevage.TabIndex = 2
        ' 
        ' txt_Model
        ' 
        txt_Model.Location = New Point(231, 3)
        txt_Model.Name = "txt_Model"
        txt_Model.Size = New Size(45, 23)
        txt_Model.TabIndex = 10
        txt_Model.Text = "---"
        txt_Model.Visible = False
        ' 
        ' LabeledTextBox1
        ' 
        LabeledTextBox1.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Opaque
        LabeledTextBox1.DataBindings.Add(New Binding("Text", dBindFacture, "NumeroTiers", True))
        LabeledTextBox1.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LabeledTextBox1.LabelText = "N° tiers facturé"
        LabeledTextBox1.Location = New Point(4, 33)
        LabeledTextBox1.MaxLength = 32767
        LabeledTextBox1.Name = "LabeledTextBox1"
        LabeledTextBox1.ReadOnly = True
        LabeledTextBox1.Size = New Size(184, 22)
        LabeledTextBox1.TabIndex = 9
        LabeledTextBox1.TextAlign = HorizontalAlignment.Center
        LabeledTextBox1.TextBackColor = Color.Empty
        ' 
        ' KryptonLabel4
        ' 
        KryptonLabel4.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        KryptonLabel4.Location = New Point(3, 3)
        KryptonLabel4.Name = "KryptonLabel4"
        KryptonLabel4.Size = New Size(77, 29)
        KryptonLabel4.TabIndex = 0
        KryptonLabel4.Values.Text = "Facture"
        ' 
        ' FactCompTiers
        ' 
        AutoScaleDimensions = New SizeF(6F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        BanniereImage = CType(resources.GetObject("$this.BanniereImage"), Image)
        BanniereTexte = "Cet écran vous permet de comparer des adresses des factures avec c" &
    "elles de la base de donnée de la chambre."
        BanniereTitre = "Comparaison d'adresses - FACTURES / CA67"
        ClientSize = New Size(584, 316)
        ControlBox = False
        Controls.Add(GrpBox_Elevage)
        Controls.Add(GrpBox_Ca67)
        Controls.Add(Btn_Fermer)
        Controls.Add(Panel1)
        Controls.Add(Lbl_TiersCa67NotFound)
        FormBorderStyle = FormBorderStyle.FixedSingle
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MaximizeBox = False
        MinimizeBox = False
        Name = "FactCompTiers"
        ShowBanniere = True
        ShowSizeGrip = False
        ShowStatusStrip = True
        SizeGripStyle = SizeGripStyle.Hide
        Text = "Comparaison des adresses - FACTURE / CA67"
        Controls.SetChildIndex(Lbl_TiersCa67NotFound, 0)
        Controls.SetChildIndex(Panel1, 0)
        Controls.SetChildIndex(Btn_Fermer, 0)
        Controls.SetChildIndex(GrpBox_Ca67, 0)
        Controls.SetChildIndex(GrpBox_Elevage, 0)
        CType(dBindFacture, ComponentModel.ISupportInitialize).EndInit()
        CType(dBindCA67, ComponentModel.ISupportInitialize).EndInit()
        CType(dBindCaAdresse, ComponentModel.ISupportInitialize).EndInit()
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        CType(dNavListe, ComponentModel.ISupportInitialize).EndInit()
        dNavListe.ResumeLayout(False)
        dNavListe.PerformLayout()
        CType(dBindListe, ComponentModel.ISupportInitialize).EndInit()
        CType(GrpBox_Ca67.Panel, ComponentModel.ISupportInitialize).EndInit()
        GrpBox_Ca67.Panel.ResumeLayout(False)
        GrpBox_Ca67.Panel.PerformLayout()
        CType(GrpBox_Ca67, ComponentModel.ISupportInitialize).EndInit()
        CType(LabeledTextBox2, ComponentModel.ISupportInitialize).EndInit()
        CType(LabeledTextBox3, ComponentModel.ISupportInitialize).EndInit()
        CType(GrpBox_Elevage.Panel, ComponentModel.ISupportInitialize).EndInit()
        GrpBox_Elevage.Panel.ResumeLayout(False)
        GrpBox_Elevage.Panel.PerformLayout()
        CType(GrpBox_Elevage, ComponentModel.ISupportInitialize).EndInit()
        CType(LabeledTextBox1, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Private WithEvents dBindFacture As BindingSource
    Private WithEvents dBindCA67 As BindingSource
    Private WithEvents Txt_Ede_Commune As Krypton.Toolkit.KryptonTextBox
    Private WithEvents Txt_Ede_Adresse2 As Krypton.Toolkit.KryptonTextBox
    Private WithEvents Txt_Ede_CPostal As Krypton.Toolkit.KryptonTextBox
    Private WithEvents Txt_Ede_Adresse As Krypton.Toolkit.KryptonTextBox
    Private WithEvents Txt_Ede_Nom As Krypton.Toolkit.KryptonTextBox
    Private WithEvents Txt_Ede_Civilite As Krypton.Toolkit.KryptonTextBox
    Private WithEvents Txt_Ca67_Commune As Krypton.Toolkit.KryptonTextBox
    Private WithEvents Txt_Ca67_Adresse2 As Krypton.Toolkit.KryptonTextBox
    Private WithEvents Txt_Ca67_CPostal As Krypton.Toolkit.KryptonTextBox
    Private WithEvents Txt_Ca67_Adresse As Krypton.Toolkit.KryptonTextBox
    Private WithEvents Txt_Ca67_Nom As Krypton.Toolkit.KryptonTextBox
    Private WithEvents Txt_Ca67_Civilite As Krypton.Toolkit.KryptonTextBox
    Private WithEvents Lbl_TiersCa67NotFound As Krypton.Toolkit.KryptonLabel
    Private WithEvents Panel1 As Panel
    Private WithEvents dNavListe As BindingNavigator
    Private WithEvents BindingNavigatorCountItem As ToolStripLabel
    Private WithEvents BindingNavigatorMoveFirstItem As ToolStripButton
    Private WithEvents BindingNavigatorMovePreviousItem As ToolStripButton
    Private WithEvents BindingNavigatorSeparator As ToolStripSeparator
    Private WithEvents BindingNavigatorPositionItem As ToolStripTextBox
    Private WithEvents BindingNavigatorSeparator1 As ToolStripSeparator
    Private WithEvents BindingNavigatorMoveNextItem As ToolStripButton
    Private WithEvents BindingNavigatorMoveLastItem As ToolStripButton
    Private WithEvents dBindListe As BindingSource
    Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
    Private WithEvents GrpBox_Ca67 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonTextBox1 As Krypton.Toolkit.KryptonTextBox
    Private WithEvents KryptonTextBox2 As Krypton.Toolkit.KryptonTextBox
    Private WithEvents KryptonTextBox3 As Krypton.Toolkit.KryptonTextBox
    Private WithEvents KryptonTextBox4 As Krypton.Toolkit.KryptonTextBox
    Private WithEvents KryptonLabel1 As Krypton.Toolkit.KryptonLabel
    Private WithEvents KryptonTextBox5 As Krypton.Toolkit.KryptonTextBox
    Private WithEvents KryptonLabel2 As Krypton.Toolkit.KryptonLabel
    Private WithEvents KryptonTextBox6 As Krypton.Toolkit.KryptonTextBox
    Private WithEvents KryptonTextBox7 As Krypton.Toolkit.KryptonTextBox
    Private WithEvents KryptonTextBox8 As Krypton.Toolkit.KryptonTextBox
    Private WithEvents GrpBox_Elevage As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel3 As Krypton.Toolkit.KryptonLabel
    Private WithEvents KryptonLabel4 As Krypton.Toolkit.KryptonLabel
    Private WithEvents LabeledTextBox1 As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents LabeledTextBox2 As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents LabeledTextBox3 As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents txt_Model As Krypton.Toolkit.KryptonTextBox
    Private WithEvents dBindCaAdresse As BindingSource
End Class
End Namespace
