' Stand-in for the maker's GallaTor entity base: state tracking, copy, validation, and the one
' persistence mechanism every entity uses (table and columns named by attributes, values as parameters).
Imports System.ComponentModel
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports GallaTor.Data
Imports Microsoft.Data.SqlClient

Namespace GallaTor.Objets.Core

    ''' <summary>An object stored in one row of a table.</summary>
    Public MustInherit Class BaseEntity
        Implements INotifyPropertyChanged

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        Public Event DataStateChanged As EventHandler(Of DataStateChangedEventArgs)

        Private _ObjectId As Guid = Guid.NewGuid
        Private _DataState As DataState = DataState.Added
        Private _Locks As New HashSet(Of Guid)

        ''' <summary>Identity of the object in memory; a copy keeps it.</summary>
        <Browsable(False)>
        Public ReadOnly Property ObjectId As Guid
            Get
                Return _ObjectId
            End Get
        End Property

        <Browsable(False)>
        Public Property DataState As DataState
            Get
                Return _DataState
            End Get
            Set(value As DataState)
                If value = _DataState Then Return
                Dim old = _DataState
                _DataState = value
                RaiseEvent DataStateChanged(Me, New DataStateChangedEventArgs(old, value))
            End Set
        End Property

        <Browsable(False)>
        Public ReadOnly Property IsDirty As Boolean
            Get
                Return _DataState <> DataState.Unchanged
            End Get
        End Property

        ''' <summary>While locked, changing a property does not change the data state.</summary>
        Public Function LockDataStateValue() As Guid
            Dim id = Guid.NewGuid
            _Locks.Add(id)
            Return id
        End Function

        Public Function LockDateStateValue() As Guid
            Return LockDataStateValue()
        End Function

        Public Sub UnlockDataStateValue(id As Guid)
            _Locks.Remove(id)
        End Sub

        ''' <summary>Sets a field; a change marks a stored object modified and is told to bindings.</summary>
        Protected Sub SetValue(Of T)(ByRef field As T, value As T, <CallerMemberName> Optional name As String = Nothing)
            If Object.Equals(field, value) Then Return
            field = value
            If _DataState = DataState.Unchanged AndAlso _Locks.Count = 0 Then DataState = DataState.Modified
            OnPropertyChanged(name)
        End Sub

        Protected Sub OnPropertyChanged(name As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(name))
        End Sub

        ''' <summary>A copy holding the same values and ObjectId, with no listeners.</summary>
        Public Function Copy() As BaseEntity
            Dim c = DirectCast(MemberwiseClone(), BaseEntity)
            c.PropertyChangedEvent = Nothing
            c.DataStateChangedEvent = Nothing
            c._Locks = New HashSet(Of Guid)
            Return c
        End Function

#Region "Rules"

        ''' <summary>Checks the object's rules; tells the user what is wrong.</summary>
        Public Function Validate() As Boolean
            Dim errors As New List(Of String)
            ValidateRules(errors)
            If errors.Count = 0 Then Return True
            UI.Core.UserMessage.MessageWarning(String.Join(Environment.NewLine, errors))
            Return False
        End Function

        Protected Overridable Sub ValidateRules(errors As List(Of String))
        End Sub

        ''' <summary>Marks the object deleted, unless its rules forbid it (False).</summary>
        Public Function Delete() As Boolean
            If Not CanBeDeleted() Then Return False
            DataState = DataState.Deleted
            Return True
        End Function

        Protected Overridable Function CanBeDeleted() As Boolean
            Return True
        End Function

#End Region

#Region "Persistence"

        ''' <summary>The last error a save met, if any.</summary>
        <Browsable(False)>
        Public Property LastError As Exception

        Friend ReadOnly Property Map As EntityMap
            Get
                Return EntityMap.Of(Me.GetType)
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property KeyValue As Integer
            Get
                Return CInt(If(Map.KeyProperty.GetValue(Me), 0))
            End Get
        End Property

        ''' <summary>Sets the properties from a row of the entity's table.</summary>
        Public Overridable Sub Fill(row As DataRow)
            Dim id = LockDataStateValue()
            For Each c In Map.Columns
                If row.Table.Columns.Contains(c.Name) Then c.Prop.SetValue(Me, EntityMap.FromDb(row(c.Name), c.Prop.PropertyType))
            Next
            UnlockDataStateValue(id)
            DataState = DataState.Unchanged
        End Sub

        ''' <summary>Writes the object's state to the database (insert, update or delete).</summary>
        Public Overridable Function SaveToDatabase() As Boolean
            Dim m = Map
            LastError = Nothing
            Try
                Using db As New DataWorker
                    Select Case DataState
                        Case DataState.Unchanged
                            Return True
                        Case DataState.Added
                            Dim cols = m.Columns.Where(Function(c) c.Prop IsNot m.KeyProperty).ToList
                            Dim sql = "INSERT INTO " & m.Table & " (" & String.Join(", ", cols.Select(Function(c) c.Name)) &
                                      ") VALUES (" & String.Join(", ", cols.Select(Function(c, i) "@p" & i)) & ") RETURNING " & m.Key
                            Dim key = db.ExecuteScalar(CommandType.Text, sql, cols.Select(Function(c, i) New SqlParameter("@p" & i, EntityMap.ToDb(c.Prop.GetValue(Me)))).ToArray)
                            m.KeyProperty.SetValue(Me, Convert.ChangeType(key, m.KeyProperty.PropertyType))
                        Case DataState.Modified
                            Dim cols = m.Columns.Where(Function(c) c.Prop IsNot m.KeyProperty).ToList
                            Dim sql = "UPDATE " & m.Table & " SET " & String.Join(", ", cols.Select(Function(c, i) c.Name & " = @p" & i)) & " WHERE " & m.Key & " = @key"
                            Dim ps = cols.Select(Function(c, i) New SqlParameter("@p" & i, EntityMap.ToDb(c.Prop.GetValue(Me)))).ToList
                            ps.Add(New SqlParameter("@key", KeyValue))
                            If Not db.ExecuteNonQuery(CommandType.Text, sql, ps.ToArray).Success Then Return False
                        Case DataState.Deleted
                            If KeyValue <> 0 Then
                                Dim r = db.ExecuteNonQuery(CommandType.Text, "DELETE FROM " & m.Table & " WHERE " & m.Key & " = @key", New SqlParameter("@key", KeyValue))
                                If Not r.Success Then LastError = r.Exception : Return False
                            End If
                            Return True
                        Case Else
                            Return False
                    End Select
                End Using
                DataState = DataState.Unchanged
                Return True
            Catch ex As Exception When TypeOf ex Is Npgsql.NpgsqlException OrElse TypeOf ex Is InvalidOperationException
                LastError = ex
                Trace.WriteLine(ex.Message)
                Return False
            End Try
        End Function

        ''' <summary>Reads the object again from the database.</summary>
        Public Overridable Sub Reload()
            If KeyValue = 0 Then Return
            Using db As New DataWorker
                Dim row = db.GetDataRow(CommandType.Text, "SELECT * FROM " & Map.Table & " WHERE " & Map.Key & " = @key", New SqlParameter("@key", KeyValue))
                If row IsNot Nothing Then Fill(row)
            End Using
        End Sub

#End Region

    End Class

    ''' <summary>How one entity type maps onto its table.</summary>
    Friend NotInheritable Class EntityMap

        Friend Class Column
            Public Name As String
            Public Prop As PropertyInfo
        End Class

        Private Shared ReadOnly _Maps As New Dictionary(Of Type, EntityMap)

        Public Table As String
        Public Key As String
        Public KeyProperty As PropertyInfo
        Public Columns As New List(Of Column)

        Public Shared Function [Of](t As Type) As EntityMap
            SyncLock _Maps
                Dim m As EntityMap = Nothing
                If _Maps.TryGetValue(t, m) Then Return m
                Dim ta = t.GetCustomAttribute(Of TableAttribute)(True)
                If ta Is Nothing Then Throw New InvalidOperationException(t.Name & " names no table.")
                m = New EntityMap With {.Table = ta.Name, .Key = ta.Key}
                For Each p In t.GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                    Dim ca = p.GetCustomAttribute(Of ColumnAttribute)(True)
                    If ca Is Nothing Then Continue For
                    m.Columns.Add(New Column With {.Name = ca.Name, .Prop = p})
                    If String.Equals(ca.Name, ta.Key, StringComparison.OrdinalIgnoreCase) Then m.KeyProperty = p
                Next
                If m.KeyProperty Is Nothing Then Throw New InvalidOperationException(t.Name & " maps no key column " & ta.Key)
                _Maps(t) = m
                Return m
            End SyncLock
        End Function

        Public Shared Function FromDb(v As Object, t As Type) As Object
            Dim u = If(Nullable.GetUnderlyingType(t), t)
            If v Is Nothing OrElse v Is DBNull.Value Then
                Return If(t.IsValueType AndAlso Nullable.GetUnderlyingType(t) Is Nothing, Activator.CreateInstance(t), Nothing)
            End If
            If u Is GetType(Boolean) Then Return Convert.ToInt32(v) <> 0
            If u Is GetType(DateOnly) Then Return DateOnly.FromDateTime(Convert.ToDateTime(v))
            If u.IsEnum Then Return [Enum].ToObject(u, v)
            Return Convert.ChangeType(v, u, Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Shared Function ToDb(v As Object) As Object
            Return If(v, DBNull.Value)
        End Function

    End Class

End Namespace
