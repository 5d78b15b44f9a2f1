' Stand-in for the maker's GallaTor.Extensions: conversions the code calls on DateOnly.
Imports System.Runtime.CompilerServices

Namespace GallaTor.Extensions

    Public Module DateOnlyExtensions

        ''' <summary>The date at midnight.</summary>
        <Extension>
        Public Function ToDateTime(value As DateOnly) As Date
            Return value.ToDateTime(TimeOnly.MinValue)
        End Function

    End Module

End Namespace
