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

        ''' <summary>The whole number written without grouping, whatever the culture ("12").</summary>
        <Extension>
        Public Function ToNumberInvariantString(value As Integer) As String
            Return value.ToString(CultureInfo.InvariantCulture)
        End Function

        ''' <summary>The whole number zero-padded to that many digits ("007").</summary>
        <Extension>
        Public Function ToNumberFixedString(value As Integer, digits As Integer) As String
            Return value.ToString(New String("0"c, digits), CultureInfo.InvariantCulture)
        End Function

        ''' <summary>The amount as currency with that many decimals, in the current culture ("12,50 €").</summary>
        <Extension>
        Public Function ToCurrencyString(value As Decimal, decimals As Integer) As String
            Return value.ToString("C" & decimals, CultureInfo.CurrentCulture)
        End Function

    End Module

End Namespace
