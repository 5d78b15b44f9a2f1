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
        Inherits UpdatableDataEntity
        Implements INotifyPropertyChanged

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        Public Event DataStateChanged As EventHandler(Of DataStateChangedEventArgs)
        Public Event SelectedChanged As EventHandler

        Private _ObjectId As Guid = Guid.NewGuid
        Private _DataState As DataState = DataState.Added
        Private _Locks As New HashSet(Of Guid)
        Private _Selected As Boolean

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

        ''' <summary>Whether the user ticked the object in a list; not stored, so the data state stays.</summary>
        Public Property Selected As Boolean
            Get
                Return _Selected
            End Get
            Set(value As Boolean)
                If value = _Selected Then Return
                _Selected = value
                OnPropertyChanged(NameOf(Selected))
                RaiseEvent SelectedChanged(Me, EventArgs.Empty)
            End Set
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

        ''' <summary>
        ''' Sets a field; a change marks a stored object modified and is told to bindings. An empty text where there
        ''' was none (or the reverse) is no change: a bound text box gives back "" for a text that is Nothing.
        ''' </summary>
        Protected Sub SetValue(Of T)(ByRef field As T, value As T, <CallerMemberName> Optional name As String = Nothing)
            If Object.Equals(field, value) Then Return
            If GetType(T) Is GetType(String) AndAlso String.IsNullOrEmpty(CStr(CObj(field))) AndAlso String.IsNullOrEmpty(CStr(CObj(value))) Then Return
            field = value
            If _DataState = DataState.Unchanged AndAlso _Locks.Count = 0 Then DataState = DataState.Modified
            OnPropertyChanged(name)
        End Sub

        ''' <summary>False: property changes are not told (to bindings, listeners) until it is set back.</summary>
        <Browsable(False)>
        Public Property RaisePropertyChangeEvents As Boolean = True

        Protected Sub OnPropertyChanged(name As String)
            If RaisePropertyChangeEvents Then RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(name))
        End Sub

        ''' <summary>A copy holding the same values and ObjectId, with no listeners.</summary>
        Public Function Copy() As BaseEntity
            Dim c = DirectCast(MemberwiseClone(), BaseEntity)
            c.PropertyChangedEvent = Nothing
            c.DataStateChangedEvent = Nothing
            c.SelectedChangedEvent = Nothing
            c._Locks = New HashSet(Of Guid)
            Return c
        End Function

        ''' <summary>Gives the object another identity (that of the object it stands for in a list); returns it.</summary>
        Public Function ReplaceObjectId(id As Guid) As BaseEntity
            _ObjectId = id
            Return Me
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

        ''' <summary>True while the object has no key yet (an identity key still 0).</summary>
        Private ReadOnly Property HasNoKey As Boolean
            Get
                Return Map.Keys.Any(Function(k) EntityMap.IsEmptyKey(k.Prop.GetValue(Me)))
            End Get
        End Property

        Private Function KeyClause(ps As List(Of SqlParameter)) As String
            Return String.Join(" AND ", Map.Keys.Select(
                Function(k, i)
                    ps.Add(New SqlParameter("@key" & i, EntityMap.ToDb(k.Prop.GetValue(Me))))
                    Return k.Name & " = @key" & i
                End Function))
        End Function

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
        Public Overrides Function SaveToDatabase() As Boolean
            Dim m = Map
            LastError = Nothing
            Try
                Using db As New DataWorker
                    Dim ps As New List(Of SqlParameter)
                    Select Case DataState
                        Case DataState.Unchanged
                            Return True
                        Case DataState.Added
                            ' An identity key is left to the database and read back, unless one was given (a number typed in).
                            Dim numbered = m.Identity AndAlso HasNoKey
                            Dim cols = m.Columns.Where(Function(c) Not (numbered AndAlso m.Keys.Contains(c))).ToList
                            Dim sql = "INSERT INTO " & m.Table & " (" & String.Join(", ", cols.Select(Function(c) c.Name)) &
                                      ") VALUES (" & String.Join(", ", cols.Select(Function(c, i) "@p" & i)) & ")"
                            ps.AddRange(cols.Select(Function(c, i) New SqlParameter("@p" & i, EntityMap.ToDb(c.Prop.GetValue(Me)))))
                            If numbered Then
                                Dim key = db.ExecuteScalar(CommandType.Text, sql & " RETURNING " & m.Keys(0).Name, ps.ToArray)
                                m.Keys(0).Prop.SetValue(Me, Convert.ToInt32(key))
                            ElseIf Not Check(db.ExecuteNonQuery(CommandType.Text, sql, ps.ToArray)) Then
                                Return False
                            ElseIf m.Identity Then
                                ' The table's numbering goes on after the number given.
                                Dim k = m.Keys(0).Name
                                db.ExecuteScalar(CommandType.Text, "SELECT setval(pg_get_serial_sequence(@t, @k), (SELECT MAX(" & k & ") FROM " & m.Table & "))",
                                                 New SqlParameter("@t", m.Table), New SqlParameter("@k", k.ToLowerInvariant))
                            End If
                        Case DataState.Modified
                            Dim cols = m.Columns.Where(Function(c) Not m.Keys.Contains(c)).ToList
                            Dim sql = "UPDATE " & m.Table & " SET " & String.Join(", ", cols.Select(Function(c, i) c.Name & " = @p" & i))
                            ps.AddRange(cols.Select(Function(c, i) New SqlParameter("@p" & i, EntityMap.ToDb(c.Prop.GetValue(Me)))))
                            If Not Check(db.ExecuteNonQuery(CommandType.Text, sql & " WHERE " & KeyClause(ps), ps.ToArray)) Then Return False
                        Case DataState.Deleted
                            If HasNoKey Then Return True
                            Return Check(db.ExecuteNonQuery(CommandType.Text, "DELETE FROM " & m.Table & " WHERE " & KeyClause(ps), ps.ToArray))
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

        Private Function Check(r As QueryResult) As Boolean
            LastError = r.Exception
            Return r.Success
        End Function

        ''' <summary>Reads the object again from the database; False when it is no longer there.</summary>
        Public Overrides Function Reload() As Boolean
            If HasNoKey Then Return False
            Using db As New DataWorker
                Dim ps As New List(Of SqlParameter)
                Dim row = db.GetDataRow(CommandType.Text, "SELECT * FROM " & Map.Table & " WHERE " & KeyClause(ps), ps.ToArray)
                If row Is Nothing Then Return False
                Fill(row)
                Return True
            End Using
        End Function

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
        Public Keys As New List(Of Column)
        Public Columns As New List(Of Column)

        ''' <summary>A single Integer key, numbered by the database.</summary>
        Public ReadOnly Property Identity As Boolean
            Get
                Return Keys.Count = 1 AndAlso Keys(0).Prop.PropertyType Is GetType(Integer)
            End Get
        End Property

        Public Shared Function [Of](t As Type) As EntityMap
            SyncLock _Maps
                Dim m As EntityMap = Nothing
                If _Maps.TryGetValue(t, m) Then Return m
                Dim ta = t.GetCustomAttribute(Of TableAttribute)(True)
                If ta Is Nothing Then Throw New InvalidOperationException(t.Name & " names no table.")
                m = New EntityMap With {.Table = ta.Name}
                For Each p In t.GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                    Dim ca = p.GetCustomAttribute(Of ColumnAttribute)(True)
                    If ca IsNot Nothing Then m.Columns.Add(New Column With {.Name = ca.Name, .Prop = p})
                Next
                For Each k In ta.Key.Split(","c).Select(Function(x) x.Trim)
                    Dim c = m.Columns.FirstOrDefault(Function(x) String.Equals(x.Name, k, StringComparison.OrdinalIgnoreCase))
                    If c Is Nothing Then Throw New InvalidOperationException(t.Name & " maps no key column " & k)
                    m.Keys.Add(c)
                Next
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
            ' Date.MinValue and DateOnly.MinValue stand for "no date" (NULL); an enum is stored as its number.
            If TypeOf v Is Date AndAlso CDate(v) = Date.MinValue Then Return DBNull.Value
            If TypeOf v Is DateOnly AndAlso DirectCast(v, DateOnly) = DateOnly.MinValue Then Return DBNull.Value
            If v IsNot Nothing AndAlso v.GetType.IsEnum Then Return Convert.ChangeType(v, [Enum].GetUnderlyingType(v.GetType))
            Return If(v, DBNull.Value)
        End Function

        Public Shared Function IsEmptyKey(v As Object) As Boolean
            Return v Is Nothing OrElse (TypeOf v Is Integer AndAlso CInt(v) <= 0) OrElse (TypeOf v Is String AndAlso CStr(v).Length = 0)
        End Function

    End Class

End Namespace
