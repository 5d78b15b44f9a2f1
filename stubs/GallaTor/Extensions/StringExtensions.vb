' Stand-in for the maker's GallaTor.Extensions: formatting helpers the code calls on strings and numbers.
Imports System.Globalization
Imports System.Runtime.CompilerServices

Namespace GallaTor.Extensions

    Public Module StringExtensions

        ''' <summary>String.Format with the invariant culture.</summary>
        <Extension>
        Public Function ToFormatInvariant(format As String, ParamArray args As Object()) As String
            Return String.Format(CultureInfo.InvariantCulture, format, args)
        End Function

        ''' <summary>String.Format with the current culture.</summary>
        <Extension>
        Public Function ToFormat(format As String, ParamArray args As Object()) As String
            Return String.Format(CultureInfo.CurrentCulture, format, args)
        End Function

    End Module

End Namespace
