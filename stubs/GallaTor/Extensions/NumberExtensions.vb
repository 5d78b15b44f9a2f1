' Stand-in for the maker's GallaTor.Extensions: number formatting helpers the code calls.
Imports System.Globalization
Imports System.Runtime.CompilerServices

Namespace GallaTor.Extensions

    Public Module NumberExtensions

        ''' <summary>The number with that many decimals, in the current culture.</summary>
        <Extension>
        Public Function ToNumberString(value As Double, decimals As Integer) As String
            Return value.ToString("F" & decimals, CultureInfo.CurrentCulture)
        End Function

    End Module

End Namespace
