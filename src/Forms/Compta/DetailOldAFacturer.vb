Option Strict On
Option Explicit On

Imports GallaTor.Extensions
Imports GallaTor.Objets.References
Imports GallaTor.UI.Core
Imports GallaTor.Winforms.KryptonToolkit.Forms
Imports Lordaren.Facturation.Objets
Imports Microsoft.Extensions.DependencyInjection

Namespace Forms.Compta
    ''' <summary>
    '''Affichage des éléments restant à facturer sur les années antérieures à l'année sélectionnée
    ''' </summary>
    Public NotInheritable Class DetailOldAFacturer
        Inherits BaseForm

        Private _Elements As AttenteFacturationCollection

        Public Sub New(services As IServiceProvider)
            MyBase.New(services)
            ' Cet appel est requis par le concepteur.
            InitializeComponent()
        End Sub


        ''' <summary>
        ''' Call this before showing the form, since until then the titles keep the year fixed in
        ''' the designer. Only the year is null-checked; the collection is bound as given.
        ''' </summary>
        Public Sub Init(ByVal elts As AttenteFacturationCollection, ByVal anneeActuelle As Annee)
            ArgumentNullException.ThrowIfNull(anneeActuelle, NameOf(anneeActuelle))

            Me._Elements = elts
            ' Columns bind by property name, so items must expose Annee, LibellePrestation,
            ' NombreFacturesUnselected and LibelleTypeFacture.
            dBindPrestNbToFact.DataSource = _Elements

            Me.Text = "Détail des factures antérieures à {0}".ToFormatInvariant(anneeActuelle.Notation4Chiffres)
            lbl_TitreListeElements.Text = "Liste des factures à faire antérieures à {0}".ToFormatInvariant(anneeActuelle.Notation4Chiffres)
        End Sub

        Private Sub Btn_Fermer_Click(sender As Object, e As EventArgs) Handles Btn_Fermer.Click
            Me.Close()
        End Sub

        ''' <summary>
        ''' Affiche au niveau de la barre de status le nombre d'éléments trouvés
        ''' </summary>
        Protected Overrides Sub OnCompteElements(ByVal e As EventArgs)
            MyBase.OnCompteElements(e)
            ' The count comes from the binding source, so it follows the collection passed to
            ' Init.
            StatusSetInfo(FormIcons.Information, "Nb lignes : {0}", dBindPrestNbToFact.Count)
        End Sub

    End Class

End Namespace
