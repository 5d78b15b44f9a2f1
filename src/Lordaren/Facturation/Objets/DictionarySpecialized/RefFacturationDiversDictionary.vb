Namespace Global.Lordaren.Facturation.Objets.DictionarySpecialized

    ''' <summary>Les valeurs de référence d'un type, par code.</summary>
    Public Class RefFacturationDiversDictionary
        Inherits Dictionary(Of String, RefFacturationDivers)

        ''' <summary>
        ''' Being Protected, only subclasses can build one, each passing its own reference type
        ''' code. The values of that type are loaded once here, keyed by Code.
        ''' </summary>
        Protected Sub New(typeRef As String)
            For Each r In RefFacturationDiversCollection.Load(typeRef)
                ' Dictionary.Add throws on a repeated key, so two values sharing a code within one
                ' type make construction fail.
                Add(r.Code, r)
            Next
        End Sub

    End Class

    ''' <summary>Les types de contrat d'une offre de service (FATYCO).</summary>
    Public NotInheritable Class TypeContratOffreServiceDictionary
        Inherits RefFacturationDiversDictionary

        ''' <summary>
        ''' Each sealed subclass follows the same pattern: a private constructor fixes the type
        ''' code, and NewInstance is the only way to create it.
        ''' </summary>
        Private Sub New()
            MyBase.New("FATYCO")
        End Sub

        ''' <summary>
        ''' Every NewInstance call queries the reference values again; no instance is shared between
        ''' calls.
        ''' </summary>
        Public Shared Function NewInstance() As TypeContratOffreServiceDictionary
            Return New TypeContratOffreServiceDictionary
        End Function

    End Class

    ''' <summary>Les types spéciaux d'une prestation (FATYSP).</summary>
    Public NotInheritable Class TypeSpecialPrestationDictionary
        Inherits RefFacturationDiversDictionary

        Private Sub New()
            MyBase.New("FATYSP")
        End Sub

        Public Shared Function NewInstance() As TypeSpecialPrestationDictionary
            Return New TypeSpecialPrestationDictionary
        End Function

    End Class

    ''' <summary>Les groupes de prestations (FAGRPR).</summary>
    Public NotInheritable Class GroupePrestationDictionary
        Inherits RefFacturationDiversDictionary

        Private Sub New()
            MyBase.New("FAGRPR")
        End Sub

        Public Shared Function NewInstance() As GroupePrestationDictionary
            Return New GroupePrestationDictionary
        End Function

    End Class

    ''' <summary>Les types spéciaux d'une référence d'article (FATYRA).</summary>
    Public NotInheritable Class TypeSpecialReferenceArticleDictionary
        Inherits RefFacturationDiversDictionary

        Private Sub New()
            MyBase.New("FATYRA")
        End Sub

        Public Shared Function NewInstance() As TypeSpecialReferenceArticleDictionary
            Return New TypeSpecialReferenceArticleDictionary
        End Function

    End Class

    ''' <summary>Les rythmes de facturation d'un tarif (FARYFA).</summary>
    Public NotInheritable Class RythmeFacturationDictionary
        Inherits RefFacturationDiversDictionary

        Private Sub New()
            MyBase.New("FARYFA")
        End Sub

        Public Shared Function NewInstance() As RythmeFacturationDictionary
            Return New RythmeFacturationDictionary
        End Function

    End Class

End Namespace
