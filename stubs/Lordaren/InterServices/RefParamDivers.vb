' Stand-in for the maker's Lordaren.InterServices.Objets.RefParamDivers: the registry's named parameters
' (dbo.IS_PARAM_DIVERS), each a text read as a date (yyyy-MM-dd), a whole number, a flag or a text.
Imports System.Globalization
Imports Lordaren.Core.Data
Imports Microsoft.Data.SqlClient

Namespace Lordaren.InterServices.Objets

    Public NotInheritable Class RefParamDivers

        Private Sub New()
        End Sub

        ''' <summary>The text of the parameter, or Nothing when it is not set.</summary>
        Public Shared Function GetTexteParam(code As String) As String
            Using db = NewLordarenDataWorker.NewInstance
                Dim v = db.ExecuteScalar(CommandType.Text, "SELECT Valeur FROM dbo.IS_PARAM_DIVERS WHERE CodeParam = @code", New SqlParameter("@code", code))
                Return If(v Is Nothing OrElse IsDBNull(v), Nothing, CStr(v))
            End Using
        End Function

        Public Shared Function GetDateParam(code As String) As Date?
            Dim v = GetTexteParam(code)
            If String.IsNullOrWhiteSpace(v) Then Return Nothing
            Return Date.ParseExact(v.Trim, "yyyy-MM-dd", CultureInfo.InvariantCulture)
        End Function

        Public Shared Function GetNombreParam(code As String) As Integer?
            Dim v = GetTexteParam(code)
            If String.IsNullOrWhiteSpace(v) Then Return Nothing
            Return Integer.Parse(v.Trim, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>True when the parameter is set to -1, 1 or true; False otherwise (and when not set).</summary>
        Public Shared Function GetBooleanParam(code As String) As Boolean
            Dim v = If(GetTexteParam(code), String.Empty).Trim
            Return v = "-1" OrElse v = "1" OrElse v.Equals("true", StringComparison.OrdinalIgnoreCase)
        End Function

    End Class

End Namespace
