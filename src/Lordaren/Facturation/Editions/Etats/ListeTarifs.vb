Imports GallaTor.Objets.Core
Imports GallaTor.Objets.Editions
Imports Lordaren.Facturation.Objets

Namespace Global.Lordaren.Facturation.Editions.Etats

    ''' <summary>
    ''' La liste des tarifs d'un organisme à une date : par catégorie, chaque référence avec son tarif en vigueur,
    ''' son montant HT, sa TVA et son montant TTC.
    ''' </summary>
    Public Class ListeTarifs
        Inherits BaseEtat

        ''' <summary>
        ''' Between two and four decimals: 12.5 prints as "12.50 €" and 1.2345 as "1.2345 €", so
        ''' unit prices kept to four places show in full.
        ''' </summary>
        Private Const FORMAT_MONTANT As String = "#,##0.00## €"

        Private ReadOnly _Parametres As ParamListeTarifs
        ''' <summary>
        ''' Set only for a real single category; Titre and Composer read Nothing as every category.
        ''' </summary>
        Private ReadOnly _Categorie As CategorieArticle

        ''' <param name="categorie">La catégorie à imprimer ; Nothing ou CategorieArticle.AllCategorieArticle : toutes.</param>
        Public Sub New(parametres As ParamListeTarifs, imprimante As String, nombreCopies As Integer, categorie As CategorieArticle)
            MyBase.New(imprimante, nombreCopies)
            ArgumentNullException.ThrowIfNull(parametres, NameOf(parametres))
            _Parametres = parametres
            If categorie IsNot Nothing AndAlso categorie.IdCategorie <> CategorieArticle.AllCategorieArticle.IdCategorie Then _Categorie = categorie
        End Sub

        Public Overrides ReadOnly Property Titre As String
            Get
                Return _Parametres.Organisme.LibelleCourt & " - Tarifs au " & _Parametres.Date.ToString("dd/MM/yyyy") &
                       If(_Categorie Is Nothing, "", " - " & _Categorie.LibelleCategorie)
            End Get
        End Property

        Protected Overrides Sub Composer(document As EtatDocument)
            ' All tariffs of the organisme at the date are loaded once, then split by category in
            ' the loop.
            Dim tarifs = TarifArticleCollection.Load(_Parametres.Date, _Parametres.Organisme, TriState.Null)
            Dim imprimes = 0
            For Each cat In CategorieArticleCollection.Load(_Parametres.Organisme)
                If _Categorie IsNot Nothing AndAlso cat.IdCategorie <> _Categorie.IdCategorie Then Continue For
                ' ToDictionary throws if two references of the category share an IdReference.
                Dim references = ReferenceArticleCollection.Load(cat).ToDictionary(Function(r) r.IdReference)
                ' A tariff is printed only if its reference is among this category's references;
                ' any other is dropped without notice.
                Dim lignes = (From t In tarifs Where t.CodeCategorie = cat.IdCategorie AndAlso references.ContainsKey(t.CodeReference)
                              Select Ligne(references(t.CodeReference), t)).ToList
                ' A category with no printable tariff gets no section at all.
                If lignes.Count = 0 Then Continue For
                document.Section(cat.IdCategorie & " - " & cat.LibelleCategorie)
                document.Tableau({"Réf.", "Référence", "Tarif", "Montant HT", "Taux TVA", "Montant TVA", "Montant TTC", "Validité"}, lignes, 0, 3, 4, 5, 6)
                ' Counts printed rows across all categories so the empty message appears only when
                ' no category printed anything.
                imprimes += lignes.Count
            Next
            If imprimes = 0 Then document.Paragraphe("Aucun tarif en vigueur à cette date.")
        End Sub

        ''' <summary>Une ligne de la liste : la TVA d'un prix unitaire est arrondie comme lui, à quatre décimales.</summary>
        Private Shared Function Ligne(reference As ReferenceArticle, t As TarifArticle) As String()
            ' Away-from-zero rounding sends a midpoint to the larger size: 0.0005 HT at a 0.1 rate
            ' gives 0.00005, kept as 0.0001 rather than 0.0000; TTC adds this rounded tax, so
            ' 1.0001 at 0.055 gives tax 0.0550 and TTC 1.0551.
            Dim tva = Math.Round(t.MontantUnitHT * t.TauxTva, 4, MidpointRounding.AwayFromZero)
            ' TauxTva is a fraction, as the product above needs; P2 shows 0.2 as "20.00 %".
            Return {reference.IdReference.ToString(), reference.LibelleReference, t.Libelle,
                    t.MontantUnitHT.ToString(FORMAT_MONTANT), t.TauxTva.ToString("P2"),
                    tva.ToString(FORMAT_MONTANT), (t.MontantUnitHT + tva).ToString(FORMAT_MONTANT), t.LibelleValidite}
        End Function

    End Class

End Namespace
