Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("WinformsDesigner", "1.0.0.0")>
Partial Public NotInheritable Class CtlFactureMajBordereauEncaissement
    Inherits GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlFactureMajBordereauEncaissement))
        Me.Lbl_IDBordereau = New Krypton.Toolkit.KryptonLabel
        Me.Btn_EffacerBord = New Krypton.Toolkit.KryptonButton
        Me.Lbl_Titre = New Krypton.Toolkit.KryptonLabel
        Me.dBindBordereau = New System.Windows.Forms.BindingSource(Me.components)
        Me.txtSommeTotale = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Me.txtNbPaiements = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDecimalTextBox
        Me.txtNumOrdre = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDecimalTextBox
        Me.txtDtEmission = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
        Me.txtDtValidation = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
        Me.Btn_MajTitres = New Krypton.Toolkit.KryptonButton
        Me.Btn_ViewDetail = New Krypton.Toolkit.KryptonButton
        Me.txtDtTransFichierCompta = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
        Me.txtUserTransFichierCompta = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Me.dial_Folder = New System.Windows.Forms.FolderBrowserDialog
        Me.Btn_ExporterMuse = New Krypton.Toolkit.KryptonButton
        Me.txtAnneeComptable = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Me.txtModePaiement = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Me.txtCampagne = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Me.txtEspece = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Me.txtTypeCotisation = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Me.Btn_OterArchivage = New Krypton.Toolkit.KryptonButton
        Me.Btn_Archiver = New Krypton.Toolkit.KryptonButton
        Me.txtUserArchivage = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Me.txtDtArchivage = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
        CType(Me.dBindBordereau, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSommeTotale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNbPaiements, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNumOrdre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtEmission, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtValidation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtTransFichierCompta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUserTransFichierCompta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnneeComptable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtModePaiement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCampagne, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEspece, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTypeCotisation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUserArchivage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtArchivage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Lbl_IDBordereau
        '
        Me.Lbl_IDBordereau.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_IDBordereau.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_IDBordereau.ForeColor = System.Drawing.Color.Purple
        Me.Lbl_IDBordereau.Location = New System.Drawing.Point(560, 4)
        Me.Lbl_IDBordereau.Name = "Lbl_IDBordereau"
        Me.Lbl_IDBordereau.Size = New System.Drawing.Size(46, 20)
        Me.Lbl_IDBordereau.TabIndex = 2
        Me.Lbl_IDBordereau.Values.Text = "ID : {0}"
        '
        'Btn_EffacerBord
        '
        Me.Btn_EffacerBord.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_EffacerBord.Location = New System.Drawing.Point(517, 161)
        Me.Btn_EffacerBord.Name = "Btn_EffacerBord"
        Me.Btn_EffacerBord.Size = New System.Drawing.Size(85, 26)
        Me.Btn_EffacerBord.TabIndex = 21
        Me.Btn_EffacerBord.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_EffacerBord.Values.Image = CType(resources.GetObject("Btn_EffacerBord.Values.Image"), System.Drawing.Image)
        Me.Btn_EffacerBord.Values.Text = "Effacer"
        '
        'Lbl_Titre
        '
        Me.Lbl_Titre.LabelStyle = Krypton.Toolkit.LabelStyle.NormalPanel
        Me.Lbl_Titre.Location = New System.Drawing.Point(3, 3)
        Me.Lbl_Titre.Name = "Lbl_Titre"
        Me.Lbl_Titre.Size = New System.Drawing.Size(232, 29)
        Me.Lbl_Titre.TabIndex = 0
        Me.Lbl_Titre.Values.Text = "Sélection d'un bordereau"
        '
        'dBindBordereau
        '
        Me.dBindBordereau.DataSource = GetType(Lordaren.Facturation.Objets.Bordereau)
        '
        'txtSommeTotale
        '
        Me.txtSommeTotale.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSommeTotale.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindBordereau, "MontantTotal", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Nothing, "C2"))
        Me.txtSommeTotale.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSommeTotale.LabelText = "Total TTC"
        Me.txtSommeTotale.Location = New System.Drawing.Point(82, 82)
        Me.txtSommeTotale.MaxLength = 32767
        Me.txtSommeTotale.Name = "txtSommeTotale"
        Me.txtSommeTotale.Size = New System.Drawing.Size(132, 22)
        Me.txtSommeTotale.TabIndex = 10
        Me.txtSommeTotale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSommeTotale.TextBackColor = System.Drawing.Color.Empty
        Me.txtSommeTotale.TextEnabled = False
        '
        'txtNbPaiements
        '
        Me.txtNbPaiements.ContentBackColor = System.Drawing.Color.Empty
        Me.txtNbPaiements.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dBindBordereau, "NombrePaiements", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtNbPaiements.ErrorContentBackColor = System.Drawing.Color.LightSalmon
        Me.txtNbPaiements.ErrorTextColor = System.Drawing.Color.Red
        Me.txtNbPaiements.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNbPaiements.LabelText = "Nb."
        Me.txtNbPaiements.Location = New System.Drawing.Point(3, 81)
        Me.txtNbPaiements.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNbPaiements.MaximumValue = New Decimal(New Integer() {-1, -1, -1, 0})
        Me.txtNbPaiements.MinimumValue = New Decimal(New Integer() {-1, -1, -1, -2147483648})
        Me.txtNbPaiements.Name = "txtNbPaiements"
        Me.txtNbPaiements.Size = New System.Drawing.Size(73, 23)
        Me.txtNbPaiements.TabIndex = 9
        Me.txtNbPaiements.TextColor = System.Drawing.Color.Empty
        Me.txtNbPaiements.TextEnabled = False
        Me.txtNbPaiements.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'txtNumOrdre
        '
        Me.txtNumOrdre.ContentBackColor = System.Drawing.Color.Empty
        Me.txtNumOrdre.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dBindBordereau, "LibelleNumeroOrdre", True))
        Me.txtNumOrdre.ErrorContentBackColor = System.Drawing.Color.LightSalmon
        Me.txtNumOrdre.ErrorTextColor = System.Drawing.Color.Red
        Me.txtNumOrdre.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumOrdre.LabelText = "N°"
        Me.txtNumOrdre.Location = New System.Drawing.Point(3, 32)
        Me.txtNumOrdre.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNumOrdre.MaximumValue = New Decimal(New Integer() {-1, -1, -1, 0})
        Me.txtNumOrdre.MinimumValue = New Decimal(New Integer() {-1, -1, -1, -2147483648})
        Me.txtNumOrdre.Name = "txtNumOrdre"
        Me.txtNumOrdre.Size = New System.Drawing.Size(66, 23)
        Me.txtNumOrdre.TabIndex = 1
        Me.txtNumOrdre.TextColor = System.Drawing.Color.Empty
        Me.txtNumOrdre.TextEnabled = False
        Me.txtNumOrdre.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'txtDtEmission
        '
        Me.txtDtEmission.DataBindings.Add(New System.Windows.Forms.Binding("ValueNullable", Me.dBindBordereau, "DateEmission", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtDtEmission.DateEnabled = False
        Me.txtDtEmission.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDtEmission.LabelText = "émis le"
        Me.txtDtEmission.Location = New System.Drawing.Point(75, 32)
        Me.txtDtEmission.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.txtDtEmission.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.txtDtEmission.Name = "txtDtEmission"
        Me.txtDtEmission.Size = New System.Drawing.Size(127, 21)
        Me.txtDtEmission.TabIndex = 3
        '
        'txtDtValidation
        '
        Me.txtDtValidation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDtValidation.DataBindings.Add(New System.Windows.Forms.Binding("ValueNullable", Me.dBindBordereau, "DateValidation", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtDtValidation.DateEnabled = False
        Me.txtDtValidation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDtValidation.LabelText = "Validé le"
        Me.txtDtValidation.Location = New System.Drawing.Point(220, 83)
        Me.txtDtValidation.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.txtDtValidation.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.txtDtValidation.Name = "txtDtValidation"
        Me.txtDtValidation.Size = New System.Drawing.Size(132, 21)
        Me.txtDtValidation.TabIndex = 11
        '
        'Btn_MajTitres
        '
        Me.Btn_MajTitres.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_MajTitres.Location = New System.Drawing.Point(487, 79)
        Me.Btn_MajTitres.Name = "Btn_MajTitres"
        Me.Btn_MajTitres.Size = New System.Drawing.Size(116, 26)
        Me.Btn_MajTitres.TabIndex = 13
        Me.Btn_MajTitres.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_MajTitres.Values.Image = CType(resources.GetObject("Btn_MajTitres.Values.Image"), System.Drawing.Image)
        Me.Btn_MajTitres.Values.Text = "Détail des titres"
        '
        'Btn_ViewDetail
        '
        Me.Btn_ViewDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_ViewDetail.Location = New System.Drawing.Point(358, 79)
        Me.Btn_ViewDetail.Name = "Btn_ViewDetail"
        Me.Btn_ViewDetail.Size = New System.Drawing.Size(127, 26)
        Me.Btn_ViewDetail.TabIndex = 12
        Me.Btn_ViewDetail.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_ViewDetail.Values.Image = CType(resources.GetObject("Btn_ViewDetail.Values.Image"), System.Drawing.Image)
        Me.Btn_ViewDetail.Values.Text = "Détail bordereau"
        '
        'txtDtTransFichierCompta
        '
        Me.txtDtTransFichierCompta.DataBindings.Add(New System.Windows.Forms.Binding("ValueNullable", Me.dBindBordereau, "DateEnvoiFichierCompta", True))
        Me.txtDtTransFichierCompta.DateEnabled = False
        Me.txtDtTransFichierCompta.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDtTransFichierCompta.LabelText = "Fichier compta. transmis le"
        Me.txtDtTransFichierCompta.Location = New System.Drawing.Point(3, 112)
        Me.txtDtTransFichierCompta.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.txtDtTransFichierCompta.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.txtDtTransFichierCompta.Name = "txtDtTransFichierCompta"
        Me.txtDtTransFichierCompta.Size = New System.Drawing.Size(228, 21)
        Me.txtDtTransFichierCompta.TabIndex = 14
        '
        'txtUserTransFichierCompta
        '
        Me.txtUserTransFichierCompta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserTransFichierCompta.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindBordereau, "UserEnvoiFichierCompta", True))
        Me.txtUserTransFichierCompta.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserTransFichierCompta.LabelText = "par"
        Me.txtUserTransFichierCompta.Location = New System.Drawing.Point(237, 111)
        Me.txtUserTransFichierCompta.MaxLength = 32767
        Me.txtUserTransFichierCompta.Name = "txtUserTransFichierCompta"
        Me.txtUserTransFichierCompta.Size = New System.Drawing.Size(365, 22)
        Me.txtUserTransFichierCompta.TabIndex = 15
        Me.txtUserTransFichierCompta.TextBackColor = System.Drawing.Color.Empty
        Me.txtUserTransFichierCompta.TextEnabled = False
        '
        'dial_Folder
        '
        '
        'Btn_ExporterMuse
        '
        Me.Btn_ExporterMuse.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_ExporterMuse.Location = New System.Drawing.Point(4, 161)
        Me.Btn_ExporterMuse.Name = "Btn_ExporterMuse"
        Me.Btn_ExporterMuse.Size = New System.Drawing.Size(296, 26)
        Me.Btn_ExporterMuse.TabIndex = 18
        Me.Btn_ExporterMuse.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_ExporterMuse.Values.Image = CType(resources.GetObject("Btn_ExporterMuse.Values.Image"), System.Drawing.Image)
        Me.Btn_ExporterMuse.Values.Text = "Générer fichier import MUSE des encaissements"
        '
        'txtAnneeComptable
        '
        Me.txtAnneeComptable.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindBordereau, "LibelleAnneeComptable", True))
        Me.txtAnneeComptable.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAnneeComptable.LabelText = "Exercice compta"
        Me.txtAnneeComptable.Location = New System.Drawing.Point(208, 32)
        Me.txtAnneeComptable.MaxLength = 32767
        Me.txtAnneeComptable.Name = "txtAnneeComptable"
        Me.txtAnneeComptable.Size = New System.Drawing.Size(156, 22)
        Me.txtAnneeComptable.TabIndex = 4
        Me.txtAnneeComptable.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtAnneeComptable.TextBackColor = System.Drawing.Color.Empty
        Me.txtAnneeComptable.TextEnabled = False
        '
        'txtModePaiement
        '
        Me.txtModePaiement.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtModePaiement.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindBordereau, "LibelleTypeBordereau", True))
        Me.txtModePaiement.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtModePaiement.LabelText = "Mode"
        Me.txtModePaiement.Location = New System.Drawing.Point(370, 32)
        Me.txtModePaiement.MaxLength = 32767
        Me.txtModePaiement.Name = "txtModePaiement"
        Me.txtModePaiement.Size = New System.Drawing.Size(233, 22)
        Me.txtModePaiement.TabIndex = 5
        Me.txtModePaiement.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtModePaiement.TextBackColor = System.Drawing.Color.Empty
        Me.txtModePaiement.TextEnabled = False
        '
        'txtCampagne
        '
        Me.txtCampagne.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindBordereau, "LibelleAnneeCampagne", True))
        Me.txtCampagne.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCampagne.LabelText = "Campagne"
        Me.txtCampagne.Location = New System.Drawing.Point(4, 55)
        Me.txtCampagne.MaxLength = 32767
        Me.txtCampagne.Name = "txtCampagne"
        Me.txtCampagne.Size = New System.Drawing.Size(123, 22)
        Me.txtCampagne.TabIndex = 6
        Me.txtCampagne.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCampagne.TextBackColor = System.Drawing.Color.Empty
        Me.txtCampagne.TextEnabled = False
        '
        'txtEspece
        '
        Me.txtEspece.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindBordereau, "LibelleEspece", True))
        Me.txtEspece.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEspece.LabelText = "Espèce"
        Me.txtEspece.Location = New System.Drawing.Point(133, 55)
        Me.txtEspece.MaxLength = 32767
        Me.txtEspece.Name = "txtEspece"
        Me.txtEspece.Size = New System.Drawing.Size(146, 22)
        Me.txtEspece.TabIndex = 7
        Me.txtEspece.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtEspece.TextBackColor = System.Drawing.Color.Empty
        Me.txtEspece.TextEnabled = False
        '
        'txtTypeCotisation
        '
        Me.txtTypeCotisation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTypeCotisation.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindBordereau, "LibelleTypeCotisation", True))
        Me.txtTypeCotisation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTypeCotisation.LabelText = "Cotisation"
        Me.txtTypeCotisation.Location = New System.Drawing.Point(285, 55)
        Me.txtTypeCotisation.MaxLength = 32767
        Me.txtTypeCotisation.Name = "txtTypeCotisation"
        Me.txtTypeCotisation.Size = New System.Drawing.Size(318, 22)
        Me.txtTypeCotisation.TabIndex = 8
        Me.txtTypeCotisation.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTypeCotisation.TextBackColor = System.Drawing.Color.Empty
        Me.txtTypeCotisation.TextEnabled = False
        '
        'Btn_OterArchivage
        '
        Me.Btn_OterArchivage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_OterArchivage.Location = New System.Drawing.Point(390, 161)
        Me.Btn_OterArchivage.Name = "Btn_OterArchivage"
        Me.Btn_OterArchivage.Size = New System.Drawing.Size(111, 26)
        Me.Btn_OterArchivage.TabIndex = 20
        Me.Btn_OterArchivage.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_OterArchivage.Values.Image = CType(resources.GetObject("Btn_OterArchivage.Values.Image"), System.Drawing.Image)
        Me.Btn_OterArchivage.Values.Text = "Oter archivage"
        '
        'Btn_Archiver
        '
        Me.Btn_Archiver.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_Archiver.Location = New System.Drawing.Point(306, 161)
        Me.Btn_Archiver.Name = "Btn_Archiver"
        Me.Btn_Archiver.Size = New System.Drawing.Size(78, 26)
        Me.Btn_Archiver.TabIndex = 19
        Me.Btn_Archiver.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Archiver.Values.Image = CType(resources.GetObject("Btn_Archiver.Values.Image"), System.Drawing.Image)
        Me.Btn_Archiver.Values.Text = "Archiver"
        '
        'txtUserArchivage
        '
        Me.txtUserArchivage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserArchivage.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindBordereau, "UserEncaissementCompta", True))
        Me.txtUserArchivage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserArchivage.LabelText = "par"
        Me.txtUserArchivage.Location = New System.Drawing.Point(150, 136)
        Me.txtUserArchivage.MaxLength = 32767
        Me.txtUserArchivage.Name = "txtUserArchivage"
        Me.txtUserArchivage.Size = New System.Drawing.Size(452, 22)
        Me.txtUserArchivage.TabIndex = 17
        Me.txtUserArchivage.TextBackColor = System.Drawing.Color.Empty
        Me.txtUserArchivage.TextEnabled = False
        '
        'txtDtArchivage
        '
        Me.txtDtArchivage.DataBindings.Add(New System.Windows.Forms.Binding("ValueNullable", Me.dBindBordereau, "DateEncaissementCompta", True))
        Me.txtDtArchivage.DateEnabled = False
        Me.txtDtArchivage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDtArchivage.LabelText = "Archivé le"
        Me.txtDtArchivage.Location = New System.Drawing.Point(3, 137)
        Me.txtDtArchivage.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.txtDtArchivage.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.txtDtArchivage.Name = "txtDtArchivage"
        Me.txtDtArchivage.Size = New System.Drawing.Size(141, 21)
        Me.txtDtArchivage.TabIndex = 16
        '
        'CtlFactureMajBordereauEncaissement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtUserArchivage)
        Me.Controls.Add(Me.txtDtArchivage)
        Me.Controls.Add(Me.Btn_Archiver)
        Me.Controls.Add(Me.Btn_OterArchivage)
        Me.Controls.Add(Me.txtTypeCotisation)
        Me.Controls.Add(Me.txtEspece)
        Me.Controls.Add(Me.txtCampagne)
        Me.Controls.Add(Me.txtModePaiement)
        Me.Controls.Add(Me.txtAnneeComptable)
        Me.Controls.Add(Me.Btn_ExporterMuse)
        Me.Controls.Add(Me.txtUserTransFichierCompta)
        Me.Controls.Add(Me.txtDtTransFichierCompta)
        Me.Controls.Add(Me.Btn_MajTitres)
        Me.Controls.Add(Me.Btn_ViewDetail)
        Me.Controls.Add(Me.txtDtValidation)
        Me.Controls.Add(Me.txtDtEmission)
        Me.Controls.Add(Me.txtNumOrdre)
        Me.Controls.Add(Me.txtNbPaiements)
        Me.Controls.Add(Me.txtSommeTotale)
        Me.Controls.Add(Me.Lbl_Titre)
        Me.Controls.Add(Me.Lbl_IDBordereau)
        Me.Controls.Add(Me.Btn_EffacerBord)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(609, 172)
        Me.Name = "CtlFactureMajBordereauEncaissement"
        Me.Size = New System.Drawing.Size(609, 193)
        CType(Me.dBindBordereau, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSommeTotale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNbPaiements, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNumOrdre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtEmission, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtValidation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtTransFichierCompta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUserTransFichierCompta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnneeComptable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtModePaiement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCampagne, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEspece, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTypeCotisation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUserArchivage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtArchivage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    'Components
    Private components As ComponentModel.IContainer
    Private WithEvents Btn_EffacerBord As Krypton.Toolkit.KryptonButton
    Private WithEvents dBindBordereau As System.Windows.Forms.BindingSource
    Private WithEvents Lbl_IDBordereau As Krypton.Toolkit.KryptonLabel
    Private WithEvents Lbl_Titre As Krypton.Toolkit.KryptonLabel
    Private WithEvents txtSommeTotale As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents txtNbPaiements As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDecimalTextBox
    Private WithEvents txtNumOrdre As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDecimalTextBox
    Private WithEvents txtDtEmission As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents txtDtValidation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents Btn_MajTitres As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_ViewDetail As Krypton.Toolkit.KryptonButton
    Private WithEvents txtDtTransFichierCompta As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents txtUserTransFichierCompta As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents dial_Folder As FolderBrowserDialog
    Private WithEvents Btn_ExporterMuse As Krypton.Toolkit.KryptonButton
    Private WithEvents txtAnneeComptable As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents txtModePaiement As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents txtCampagne As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents txtEspece As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents txtTypeCotisation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents Btn_OterArchivage As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Archiver As Krypton.Toolkit.KryptonButton
    Private WithEvents txtUserArchivage As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents txtDtArchivage As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector

End Class
End Namespace
