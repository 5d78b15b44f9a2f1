Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Ce qu'un lot de factures compte d'un tarif d'article.</summary>
    Public Class TarifArticleForStats

        ''' <summary>
        ''' Tariff code the lines were grouped on; lines whose article has no tariff code share the
        ''' key 0 and so end up in one entry.
        ''' </summary>
        Public Property IdTarifArticle As Integer
        Public Property Libelle As String
        Public Property MontantUnitHT As Decimal
        Public Property TauxTva As Decimal
        Public Property IsCvo As Boolean
        ''' <summary>
        ''' Nombre and the three totals below are sums over every line of the group. The label, unit
        ''' price and VAT rate above come from its first line only.
        ''' </summary>
        Public Property Nombre As Decimal
        Public Property TotalHT As Decimal
        Public Property TotalTva As Decimal
        Public Property TotalTtc As Decimal

    End Class

    ''' <summary>Les tarifs d'un bilan, en liste (une source de liaison accepte une liste, pas une énumération).</summary>
    Public Class TarifArticleForStatsList
        Inherits List(Of TarifArticleForStats)

        Public Sub New(items As IEnumerable(Of TarifArticleForStats))
            MyBase.New(items)
        End Sub

        ''' <summary>Les tarifs triés, en liste.</summary>
        Public Function OrderBy(Of TKey)(cle As Func(Of TarifArticleForStats, TKey)) As TarifArticleForStatsList
            ' Enumerable.OrderBy is stable and lazy. Wrapping it in a new list runs the sort at
            ' once and leaves this list in its former order.
            Return New TarifArticleForStatsList(Enumerable.OrderBy(Me, cle))
        End Function

    End Class

    ''' <summary>Les lignes d'un lot de factures totalisées par tarif d'article.</summary>
    Public Class TarifArticleForStatsDictionary
        Inherits Dictionary(Of String, TarifArticleForStats)

        ''' <summary>Les tarifs en liste.</summary>
        Public Shadows ReadOnly Property Values As TarifArticleForStatsList
            Get
                ' Builds a new list on each read. Reordering or removing from it leaves the
                ' dictionary untouched, though its items are the same objects.
                Return New TarifArticleForStatsList(MyBase.Values)
            End Get
        End Property

        Public Sub New(factures As IEnumerable(Of Facture))
            ' Groups the lines from LignesComptables.Charger by tariff code. A Nothing code falls
            ' to 0, so the key stays an Integer.
            For Each g In LignesComptables.Charger(factures).GroupBy(Function(l) If(l.Article.CodeTarifArticle, 0))
                Dim first = g.First.Article
                ' The key is the group key as invariant text, so 12 gives "12". GroupBy makes the
                ' keys distinct, so Add never meets a duplicate. IsCvo is set as soon as any line
                ' of the group is CVO.
                Add(g.Key.ToString(Globalization.CultureInfo.InvariantCulture), New TarifArticleForStats With {
                    .IdTarifArticle = g.Key, .Libelle = first.TarifArticleLibelle, .MontantUnitHT = first.MontantUnitBrutHT,
                    .TauxTva = first.TarifArticleTauxTva, .IsCvo = g.Any(Function(l) l.IsCvo),
                    .Nombre = g.Sum(Function(l) l.Article.NombreElement), .TotalHT = g.Sum(Function(l) l.Article.NetHT),
                    .TotalTva = g.Sum(Function(l) l.Article.NetTva), .TotalTtc = g.Sum(Function(l) l.Article.NetTTC)})
            Next
        End Sub

    End Class

End Namespace
