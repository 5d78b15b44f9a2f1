' Stand-in for the maker's Lordaren data workers: both databases are the one PostgreSQL database here.
Namespace Lordaren.Core.Data

    ''' <summary>The data worker of the program's database.</summary>
    Public Class NewLordarenDataWorker
        Inherits GallaTor.Data.DataWorker

        Public Shared Function NewInstance() As NewLordarenDataWorker
            Return New NewLordarenDataWorker
        End Function

        ''' <summary>The date of that year, month and day as a literal of the given SQL.</summary>
        Public Overloads Function FormatSqlDate(annee As Integer, mois As Integer, jour As Integer) As String
            Return FormatSqlDate(New Date(annee, mois, jour))
        End Function

    End Class

End Namespace

Namespace Lordaren.Data

    ''' <summary>The data worker of the InterServices registry (organismes, tiers…).</summary>
    Public NotInheritable Class NewInterServicesDataWorker

        Private Sub New()
        End Sub

        Public Shared Function NewInstance() As Core.Data.NewLordarenDataWorker
            Return New Core.Data.NewLordarenDataWorker
        End Function

    End Class

End Namespace

Namespace Lordaren.Core.Data

    ''' <summary>Reading the registry's rows (and their nullable texts) for the registry's objects.</summary>
    Friend Module Registre

        Friend Function Lignes(sql As String, ParamArray parameters As Microsoft.Data.SqlClient.SqlParameter()) As IEnumerable(Of DataRow)
            Using db = NewLordarenDataWorker.NewInstance
                Return db.GetDataTable(CommandType.Text, sql, parameters).Rows.Cast(Of DataRow).ToList
            End Using
        End Function

        ''' <summary>The first row, or Nothing.</summary>
        Friend Function Ligne(sql As String, ParamArray parameters As Microsoft.Data.SqlClient.SqlParameter()) As DataRow
            Return Lignes(sql, parameters).FirstOrDefault
        End Function

        Friend Function Texte(v As Object) As String
            Return If(v Is Nothing OrElse IsDBNull(v), Nothing, CStr(v))
        End Function

    End Module

End Namespace
