Namespace Global.Lordaren.Facturation.Objets.DictionarySpecialized

    ''' <summary>Les espèces des types de cotisation (FAESPE).</summary>
    Public NotInheritable Class CotisationEspeceDictionary
        Inherits RefFacturationDiversDictionary

        ''' <summary>
        ''' Being Friend, the FAESPE code can be reused elsewhere in the assembly without
        ''' duplicating the literal.
        ''' </summary>
        Friend Const TYPE_REF As String = "FAESPE"

        ''' <summary>
        ''' With a private constructor, NewInstance is the only way to create one; the base
        ''' constructor loads the FAESPE values.
        ''' </summary>
        Private Sub New()
            MyBase.New(TYPE_REF)
        End Sub

        Public Shared Function NewInstance() As CotisationEspeceDictionary
            Return New CotisationEspeceDictionary
        End Function

    End Class

    ''' <summary>Les ordres des paiements d'un bordereau (FAMTBO).</summary>
    Public NotInheritable Class ModeTriBordereauDictionary
        Inherits RefFacturationDiversDictionary

        Private Sub New()
            MyBase.New("FAMTBO")
        End Sub

        ''' <summary>
        ''' There is no caching: each call reloads the FAMTBO values through the base constructor.
        ''' </summary>
        Public Shared Function NewInstance() As ModeTriBordereauDictionary
            Return New ModeTriBordereauDictionary
        End Function

    End Class

End Namespace
