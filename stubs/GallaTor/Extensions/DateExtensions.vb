' Stand-in for the maker's GallaTor.Extensions: the conversions the code calls on dates.
Imports System.Runtime.CompilerServices

Namespace GallaTor.Extensions

    Public Module DateExtensions

        ''' <summary>The date at midnight.</summary>
        <Extension>
        Public Function ToDateTime(d As DateOnly) As Date
            Return d.ToDateTime(TimeOnly.MinValue)
        End Function

    End Module

End Namespace
