' Stand-in for the maker's GallaTor data worker. It runs the program's SQL on PostgreSQL through Npgsql:
' SqlParameter values are handed on as Npgsql parameters, and only the T-SQL forms PostgreSQL refuses
' that the given SQL uses are rewritten. Transactions are keyed by a Guid; while one is open, every
' worker of the same thread (so every entity saved meanwhile) runs inside it.
Imports System.Configuration
Imports System.Text.RegularExpressions
Imports Microsoft.Data.SqlClient
Imports Npgsql

Namespace GallaTor.Data

    ''' <summary>Result of a query that changes data.</summary>
    Public Class QueryResult

        Public Property Success As Boolean
        Public Property NbRecords As Integer
        Public Property Exception As Exception

    End Class

    ''' <summary>Runs SQL on the program's database.</summary>
    Public Class DataWorker
        Implements IDisposable

        Private Class OpenTransaction
            Public Id As Guid
            Public Connection As NpgsqlConnection
            Public Transaction As NpgsqlTransaction
        End Class

        <ThreadStatic> Private Shared _Current As OpenTransaction

        ''' <summary>The connection string: setting "Facturation" of the application's config file, or the
        ''' FACTURATION_DB environment variable when it is set.</summary>
        Public Shared ReadOnly Property ConnectionString As String
            Get
                Dim env = Environment.GetEnvironmentVariable("FACTURATION_DB")
                If Not String.IsNullOrEmpty(env) Then Return env
                Dim cs = ConfigurationManager.ConnectionStrings("Facturation")
                If cs Is Nothing Then Throw New ConfigurationErrorsException("Connection string 'Facturation' missing from the config file.")
                Return cs.ConnectionString
            End Get
        End Property

        Public Shared Function OpenConnection() As NpgsqlConnection
            Dim cn As New NpgsqlConnection(ConnectionString)
            cn.Open()
            Using cmd As New NpgsqlCommand("SET DateStyle TO 'ISO, DMY'", cn)
                cmd.ExecuteNonQuery()
            End Using
            Return cn
        End Function

#Region "Transactions"

        ''' <summary>True while a transaction of this thread is open (saves then join it).</summary>
        Public Shared ReadOnly Property TransactionEnCours As Boolean
            Get
                Return _Current IsNot Nothing
            End Get
        End Property

        ''' <summary>The transaction this worker began, rolled back if it is still open when the worker is disposed.</summary>
        Private _Begun As Guid

        Public Function BeginTransaction() As Guid
            If _Current IsNot Nothing Then Throw New InvalidOperationException("A transaction is already open.")
            Dim t As New OpenTransaction With {.Id = Guid.NewGuid, .Connection = OpenConnection()}
            t.Transaction = t.Connection.BeginTransaction()
            _Current = t
            _Begun = t.Id
            Return t.Id
        End Function

        Public Sub CommitTransaction(id As Guid)
            EndTransaction(id, True)
        End Sub

        Public Sub RollbackTransaction(id As Guid)
            EndTransaction(id, False)
        End Sub

        Private Shared Sub EndTransaction(id As Guid, commit As Boolean)
            Dim t = _Current
            If t Is Nothing OrElse t.Id <> id Then Throw New InvalidOperationException("No open transaction " & id.ToString)
            _Current = Nothing
            Try
                If commit Then t.Transaction.Commit() Else t.Transaction.Rollback()
            Finally
                t.Connection.Dispose()
            End Try
        End Sub

#End Region

#Region "Queries"

        Public Function ExecuteNonQuery(type As CommandType, sql As String, ParamArray parameters As SqlParameter()) As QueryResult
            Return ExecuteNonQuery(Nothing, type, sql, parameters)
        End Function

        Public Function ExecuteNonQuery(handler As DataWorkerEventHandler, type As CommandType, sql As String, ParamArray parameters As SqlParameter()) As QueryResult
            handler?.Invoke(Me, New BeginExecQueryEventArgs(sql))
            Dim r As New QueryResult
            Try
                r.NbRecords = Run(sql, parameters, Function(cmd) cmd.ExecuteNonQuery())
                r.Success = True
            Catch ex As NpgsqlException
                r.Exception = ex
                Trace.WriteLine(ex.Message)
            End Try
            Return r
        End Function

        Public Function ExecuteScalar(type As CommandType, sql As String, ParamArray parameters As SqlParameter()) As Object
            Return ExecuteScalar(Nothing, type, sql, parameters)
        End Function

        Public Function ExecuteScalar(handler As DataWorkerEventHandler, type As CommandType, sql As String, ParamArray parameters As SqlParameter()) As Object
            handler?.Invoke(Me, New BeginLoadDataEventArgs(sql))
            Return Run(sql, parameters, Function(cmd) cmd.ExecuteScalar())
        End Function

        Public Function GetDataTable(type As CommandType, sql As String, ParamArray parameters As SqlParameter()) As DataTable
            Return GetDataTable(Nothing, type, sql, parameters)
        End Function

        Public Function GetDataTable(handler As DataWorkerEventHandler, type As CommandType, sql As String, ParamArray parameters As SqlParameter()) As DataTable
            handler?.Invoke(Me, New BeginLoadDataEventArgs(sql))
            Return Run(sql, parameters,
                       Function(cmd)
                           Dim dt As New DataTable
                           Using rd = cmd.ExecuteReader()
                               dt.Load(rd)
                           End Using
                           Return dt
                       End Function)
        End Function

        Public Function GetDataRow(type As CommandType, sql As String, ParamArray parameters As SqlParameter()) As DataRow
            Return GetDataRow(Nothing, type, sql, parameters)
        End Function

        Public Function GetDataRow(handler As DataWorkerEventHandler, type As CommandType, sql As String, ParamArray parameters As SqlParameter()) As DataRow
            Dim dt = GetDataTable(handler, type, sql, parameters)
            Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0))
        End Function

        ''' <summary>A date (and its time) as the given SQL writes it between quotes: ISO, read alike under any DateStyle.</summary>
        Public Function FormatSqlDate(d As Date) As String
            Return d.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        End Function

        Private Function Run(Of TResult)(sql As String, parameters As SqlParameter(), work As Func(Of NpgsqlCommand, TResult)) As TResult
            Dim t = _Current
            Dim cn = If(t Is Nothing, OpenConnection(), t.Connection)
            Try
                Using cmd As New NpgsqlCommand(Rewrite(sql), cn, t?.Transaction)
                    If parameters IsNot Nothing Then
                        For Each p In parameters
                            cmd.Parameters.Add(ToNpgsql(p))
                        Next
                    End If
                    Return work(cmd)
                End Using
            Finally
                If t Is Nothing Then cn.Dispose()
            End Try
        End Function

        Private Shared Function ToNpgsql(p As SqlParameter) As NpgsqlParameter
            Dim v = p.Value
            If v Is Nothing Then
                v = DBNull.Value
            ElseIf TypeOf v Is Boolean Then
                ' Flags are smallint -1/0, as the given SQL writes them.
                v = CShort(If(CBool(v), -1, 0))
            ElseIf TypeOf v Is DateOnly Then
                v = DirectCast(v, DateOnly).ToDateTime(TimeOnly.MinValue)
            End If
            Return New NpgsqlParameter(p.ParameterName.TrimStart("@"c), v)
        End Function

        ''' <summary>The T-SQL forms the given SQL uses that PostgreSQL refuses.</summary>
        Public Shared Function Rewrite(sql As String) As String
            ' DELETE dbo.X WHERE … : FROM is optional in T-SQL.
            sql = Regex.Replace(sql, "\bDELETE\s+(?!FROM\b)(dbo\.\w+)", "DELETE FROM $1", RegexOptions.IgnoreCase)
            ' DELETE FROM X FROM X a INNER JOIN Y b ON (c) WHERE (w) : PostgreSQL joins with USING.
            Return Regex.Replace(sql, "\bDELETE\s+FROM\s+(dbo\.\w+)\s+FROM\s+\1\s+(\w+)\s+INNER\s+JOIN\s+(dbo\.\w+)\s+(\w+)\s+ON\s+(\(.*?\))\s+WHERE\s+",
                                 "DELETE FROM $1 $2 USING $3 $4 WHERE $5 AND ", RegexOptions.IgnoreCase)
        End Function

#End Region

        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            If _Current IsNot Nothing AndAlso _Current.Id = _Begun Then EndTransaction(_Begun, False)
        End Sub

    End Class

End Namespace
