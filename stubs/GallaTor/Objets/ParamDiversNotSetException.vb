' Stand-in for the maker's GallaTor.Objets.References.ParamDiversNotSetException: a registry parameter a
' treatment needs is not set.
Namespace GallaTor.Objets.References

    ''' <summary>The kind of value a parameter holds.</summary>
    Public Enum TypeValeurParam
        Texte = 0
        Nombre = 1
        Jours0 = 2
        [Date] = 3
        Booleen = 4
    End Enum

    ''' <summary>A parameter the program needs is missing from the registry.</summary>
    Public Class ParamDiversNotSetException
        Inherits Exception

        Public Sub New(codeParam As String, typeValeur As TypeValeurParam)
            MyBase.New("Le paramètre '" & codeParam & "' n'est pas renseigné.")
            Me.CodeParam = codeParam
            Me.TypeValeur = typeValeur
        End Sub

        Public ReadOnly Property CodeParam As String
        Public ReadOnly Property TypeValeur As TypeValeurParam

    End Class

End Namespace
