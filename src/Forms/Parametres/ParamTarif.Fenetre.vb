' Part of a partial form class: it declares the form's event-bound controls and grid columns,
' three edit-mode fields, the constructor, the load sequence and the close handler. The service
' provider goes to the base form during construction, and then InitializeComponent runs. On Load,
' three loaders fill the form's data in a fixed order, and only after they finish is _FormLoaded
' set. Until then, that flag marks the form as still being filled.
Imports GallaTor.Objets.Core

Namespace Forms.Parametres
    Partial Public NotInheritable Class ParamTarif
        Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

        ''' <summary>
        ''' Each control is declared WithEvents so that Handles clauses in the class can subscribe
        ''' to its events directly.
        ''' </summary>
        Private WithEvents txtCodeExterne As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox

        Private WithEvents ckEstArticleCotisation As Krypton.Toolkit.KryptonCheckBox

        Private WithEvents cmbSecteurTva As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox

        Private WithEvents cmbRythmeFacturation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox

        Private WithEvents cmbOffreService As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox

        Private WithEvents Col_Libelle As DataGridViewTextBoxColumn

        Private WithEvents Col_MontantUnitHT As DataGridViewTextBoxColumn

        Private WithEvents Col_TauxTVA As DataGridViewTextBoxColumn

        Private WithEvents LibelleCompletTva As DataGridViewTextBoxColumn

        Private WithEvents Col_DtDebValidite As DataGridViewTextBoxColumn

        Private WithEvents Col_DtFinValidite As DataGridViewTextBoxColumn

        Private WithEvents colRemisable As DataGridViewCheckBoxColumn

        Private WithEvents colCompteNumCompte As DataGridViewTextBoxColumn

        Private WithEvents colCompteReferenceComptaAnalytique As DataGridViewTextBoxColumn

        Private WithEvents IdentifiantTechnique As DataGridViewTextBoxColumn

        Private WithEvents colRythmeFacturationLibelle As DataGridViewTextBoxColumn

        Private WithEvents btnLinkOctagri As Krypton.Toolkit.KryptonButton

        Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton

        Private WithEvents Btn_NewTarif As Krypton.Toolkit.KryptonButton

        Private WithEvents Btn_EffacerTarif As Krypton.Toolkit.KryptonButton

        Private WithEvents Btn_ModifierTarif As Krypton.Toolkit.KryptonButton

        Private WithEvents Btn_SupprimerTarif As Krypton.Toolkit.KryptonButton

        Private WithEvents Btn_AjouterTarif As Krypton.Toolkit.KryptonButton

        Private WithEvents Btn_Imprimer As Krypton.Toolkit.KryptonButton

        Private WithEvents Btn_EffacerCategorie As Krypton.Toolkit.KryptonButton

        Private WithEvents Btn_ModifierCategorie As Krypton.Toolkit.KryptonButton

        Private WithEvents Btn_SupprimerCategorie As Krypton.Toolkit.KryptonButton

        Private WithEvents Btn_AjouterCategorie As Krypton.Toolkit.KryptonButton

        Private WithEvents Btn_NewReference As Krypton.Toolkit.KryptonButton

        Private WithEvents Btn_EffacerReference As Krypton.Toolkit.KryptonButton

        Private WithEvents Btn_ModifierReference As Krypton.Toolkit.KryptonButton

        Private WithEvents Btn_SupprimerReference As Krypton.Toolkit.KryptonButton

        Private WithEvents Btn_AjouterReference As Krypton.Toolkit.KryptonButton

        Private WithEvents txtRefFournisseur As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox

        Private WithEvents ckShowHiddenCategories As Krypton.Toolkit.KryptonCheckBox

        Private WithEvents ckShowHiddenReferences As Krypton.Toolkit.KryptonCheckBox

        Private WithEvents btnReconduireTarif As Krypton.Toolkit.KryptonButton

        Private WithEvents btnReconduireCategorie As Krypton.Toolkit.KryptonButton

        Private WithEvents btnReconduireTout As Krypton.Toolkit.KryptonButton

        ''' <summary>
        ''' Each of these three ModeMajObjet fields starts at the enum's zero value. Categories,
        ''' references and tariffs each keep their own mode, so changing one section's mode leaves
        ''' the others untouched.
        ''' </summary>
        Dim _Categorie_Mode As ModeMajObjet = 0

        Dim _Reference_Mode As ModeMajObjet = 0

        Dim _Tarif_Mode As ModeMajObjet = 0

        Public Sub New(services As IServiceProvider)
            ' The base constructor runs with the service provider before any control is created by
            ' InitializeComponent.
            MyBase.New(services)
            InitializeComponent()

        End Sub

        Private Sub For_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            ' Categories load first, then the reference combos, then the remaining combos; do not
            ' reorder these calls casually.
            LoadCategories()
            LoadCombos_Reference()
            LoadCombos()
            ' This flag is set only when all three loads complete; if any loader throws, the flag
            ' stays as it was.
            _FormLoaded = True
        End Sub

        Private Sub Btn_Fermer_Click(sender As Object, e As EventArgs) Handles Btn_Fermer.Click
            ' Closing goes through the standard form closing sequence, so FormClosing handlers
            ' still run and may cancel it.
            Close()
        End Sub
    End Class
End Namespace
