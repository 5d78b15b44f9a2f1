Imports Lordaren.Core.Data
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Ce qu'un lot de factures impute sur un compte budgétaire, analytique et un taux de TVA.</summary>
    Public Class BilanImputationCompta

        Public Property NumeroCompteBudgetaire As String
        Public Property NumeroCompteAnalytique As String
        Public Property TauxTva As Decimal
        Public Property IsCvo As Boolean
        ''' <summary>
        ''' NombrePieceComptables counts the distinct CodeFacture values of a group's lines, not the
        ''' lines themselves.
        ''' </summary>
        Public Property NombrePieceComptables As Integer
        Public Property SommeHT As Decimal
        Public Property SommeTva As Decimal

        Public ReadOnly Property LibelleComplet As String
            Get
                ' Example: budget account 706 with analytic account 12 gives "706 / 12". An empty
                ' analytic code gives "706" alone.
                Return NumeroCompteBudgetaire & If(String.IsNullOrEmpty(NumeroCompteAnalytique), "", " / " & NumeroCompteAnalytique)
            End Get
        End Property

    End Class

    ''' <summary>Les imputations comptables des lignes d'un lot de factures, par compte et taux de TVA.</summary>
    Public Class BilanImputationComptaDictionary
        Inherits Dictionary(Of String, BilanImputationCompta)

        ''' <summary>Les imputations en liste (une source de liaison accepte une liste).</summary>
        Public Shadows ReadOnly Property Values As List(Of BilanImputationCompta)
            Get
                ' A new list is built on each read, so changes to that list do not affect the
                ' dictionary.
                Return MyBase.Values.ToList
            End Get
        End Property

        Public Sub New(factures As IEnumerable(Of Facture))
            ' Each line returned by Charger pairs one active article of a non-deleted invoice with
            ' its tariff's accounts.
            Dim lignes = LignesComptables.Charger(factures)
            ' Lines are grouped by budget account, analytic account and VAT rate. The key joins
            ' the three with "|" and writes the rate in the invariant culture. Lines without a
            ' tariff have empty accounts, so they group together by rate.
            For Each g In lignes.GroupBy(Function(l) (l.Budgetaire, l.Analytique, l.Article.TarifArticleTauxTva))
                ' IsCvo is True for a group when any of its lines is CVO. The two sums add the
                ' lines' NetHT and NetTva.
                Add(g.Key.Budgetaire & "|" & g.Key.Analytique & "|" & g.Key.TarifArticleTauxTva.ToString(Globalization.CultureInfo.InvariantCulture),
                    New BilanImputationCompta With {
                        .NumeroCompteBudgetaire = g.Key.Budgetaire, .NumeroCompteAnalytique = g.Key.Analytique, .TauxTva = g.Key.TarifArticleTauxTva,
                        .IsCvo = g.Any(Function(l) l.IsCvo),
                        .NombrePieceComptables = g.Select(Function(l) l.Article.CodeFacture).Distinct.Count,
                        .SommeHT = g.Sum(Function(l) l.Article.NetHT), .SommeTva = g.Sum(Function(l) l.Article.NetTva)})
            Next
        End Sub

    End Class

    ''' <summary>Les lignes des factures avec ce que leur tarif impute (lu en une requête).</summary>
    Friend Class LignesComptables

        Public Property Article As Article
        Public Property Budgetaire As String
        Public Property Analytique As String
        Public Property IsCvo As Boolean

        ''' <summary>
        ''' The accounts of all tariffs are read in a single query, and each article is then matched
        ''' with its tariff's row.
        ''' </summary>
        Public Shared Function Charger(factures As IEnumerable(Of Facture)) As List(Of LignesComptables)
            Dim articles = factures.Where(Function(f) f.DataState <> GallaTor.Objets.Core.DataState.Deleted).SelectMany(Function(f) f.Articles.ActiveItems).ToList
            ' Only distinct tariff ids are sent to the query; articles without a tariff are left
            ' out.
            Dim ids = articles.Where(Function(a) a.CodeTarifArticle.HasValue).Select(Function(a) a.CodeTarifArticle.Value).Distinct.ToArray
            Dim infos As New Dictionary(Of Integer, DataRow)
            ' The query is skipped entirely when no article has a tariff.
            If ids.Length > 0 Then
                Using db = NewLordarenDataWorker.NewInstance
                    Dim dt = db.GetDataTable(CommandType.Text,
                        "SELECT t.IdTarifArticle, cb.Code AS Budgetaire, ca.Code AS Analytique, r.TypeSpecial " &
                        "FROM dbo.FAC_TARIF_ARTICLE t LEFT JOIN dbo.FAC_COMPTE_BUDGETAIRE cb ON cb.IdCompteBudgetaire = t.CdCompteBudgetaire " &
                        "LEFT JOIN dbo.FAC_COMPTE_ANALYTIQUE ca ON ca.IdCompteAnalytique = t.CdCompteAnalytique " &
                        "LEFT JOIN dbo.FAC_REF_ARTICLE r ON r.IdReference = t.CdReference WHERE t.IdTarifArticle = ANY(@ids)", New SqlParameter("@ids", ids))
                    For Each r As DataRow In dt.Rows
                        ' Rows are indexed by tariff id; if an id appeared twice, the last row
                        ' would be kept.
                        infos(CInt(r("IdTarifArticle"))) = r
                    Next
                End Using
            End If
            Return articles.Select(Function(a)
                                       Dim r As DataRow = Nothing
                                       ' When an article has no tariff or its tariff is unmatched,
                                       ' r stays Nothing. That gives empty account codes and IsCvo
                                       ' False.
                                       If a.CodeTarifArticle.HasValue Then infos.TryGetValue(a.CodeTarifArticle.Value, r)
                                       Return New LignesComptables With {
                                           .Article = a,
                                           .Budgetaire = If(r Is Nothing OrElse IsDBNull(r("Budgetaire")), "", CStr(r("Budgetaire"))),
                                           .Analytique = If(r Is Nothing OrElse IsDBNull(r("Analytique")), "", CStr(r("Analytique"))),
                                           .IsCvo = r IsNot Nothing AndAlso Not IsDBNull(r("TypeSpecial")) AndAlso CStr(r("TypeSpecial")) = "CVO"}
                                   End Function).ToList
        End Function

    End Class

End Namespace
