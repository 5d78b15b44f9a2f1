' Stand-in for the maker's Lordaren.Octagri module: the web addresses of the Octagri application, under the
' address of the "OctagriUrl" setting.
Imports System.Configuration

Namespace Lordaren.Octagri

    Public NotInheritable Class OctagriWeb

        Private Sub New()
        End Sub

        ''' <summary>The address of the page under the Octagri address, one escaped segment after the other; Nothing without the setting.</summary>
        Public Shared Function Lien(ParamArray segments As String()) As String
            Dim racine = ConfigurationManager.AppSettings("OctagriUrl")
            If String.IsNullOrWhiteSpace(racine) Then Return Nothing
            Return racine.TrimEnd("/"c) & "/" & String.Join("/", segments.Select(Function(s) Uri.EscapeDataString(s)))
        End Function

    End Class

End Namespace
