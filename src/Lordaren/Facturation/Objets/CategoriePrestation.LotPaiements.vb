Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Une liste de catégories de prestations faite d'autres (triées…).</summary>
    Partial Public Class CategoriePrestationCollection

        ''' <summary>
        ''' Declaring the constructor below removes the implicit parameterless one, which `New
        ''' CategoriePrestationCollection` elsewhere still needs.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Hands the given categories, for example an already sorted sequence, to the base
        ''' collection.
        ''' </summary>
        Public Sub New(items As IEnumerable(Of CategoriePrestation))
            MyBase.New(items)
        End Sub

        Public Shared Function NewInstance(items As IEnumerable(Of CategoriePrestation)) As CategoriePrestationCollection
            Return New CategoriePrestationCollection(items)
        End Function

    End Class

End Namespace
