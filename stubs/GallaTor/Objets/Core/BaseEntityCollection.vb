' Stand-in for the maker's GallaTor entity collection base: a bindable list of entities, filled from
' the entity's table, saved as a whole.
Imports System.ComponentModel
Imports GallaTor.Data
Imports Microsoft.Data.SqlClient

Namespace GallaTor.Objets.Core

    ''' <summary>A bindable list of entities.</summary>
    Public Class BaseEntityCollection(Of T As {BaseEntity, New})
        Inherits BindingList(Of T)

        ''' <summary>An entity was written by SaveToDatabase.</summary>
        Public Event DataSaved As EventHandler(Of UpdatableDataEntityEventArgs)
        ''' <summary>An entity could not be written by SaveToDatabase.</summary>
        Public Event DataSaveError As EventHandler(Of UpdatableDataEntityEventArgs)

        Public Sub New()
        End Sub

        Public Sub New(items As IEnumerable(Of T))
            AddRange(items)
        End Sub

        Public Sub AddRange(items As IEnumerable(Of T))
            For Each i In items
                Add(i)
            Next
        End Sub

        ''' <summary>The entities the predicate keeps.</summary>
        Public Function Where(predicate As Func(Of T, Boolean)) As IEnumerable(Of T)
            Return Enumerable.Where(Me, predicate)
        End Function

        ''' <summary>The entities (taken as <typeparamref name="TItem"/>) the predicate keeps.</summary>
        Public Function Where(Of TItem As T)(predicate As Func(Of TItem, Boolean)) As IEnumerable(Of TItem)
            Return Enumerable.Where(Me.Cast(Of TItem), predicate)
        End Function

        ''' <summary>Index of the object with that ObjectId, or -1.</summary>
        Public Function FindObjectIndexByGuid(id As Guid) As Integer
            For i = 0 To Count - 1
                If Item(i).ObjectId = id Then Return i
            Next
            Return -1
        End Function

        ''' <summary>Puts the object in place of the one with the same ObjectId.</summary>
        Public Sub UpdateElement(element As T)
            Dim i = FindObjectIndexByGuid(element.ObjectId)
            If i <> -1 Then Item(i) = element
        End Sub

        ''' <summary>Moves the item one place up or down the list; nothing at either end.</summary>
        Public Sub MoveItem(item As T, direction As CollectionItemMovingDirection)
            Dim i = IndexOf(item)
            Dim j = If(direction = CollectionItemMovingDirection.Up, i - 1, i + 1)
            If i < 0 OrElse j < 0 OrElse j >= Count Then Return
            Me(i) = Me(j)
            Me(j) = item
        End Sub

        ''' <summary>Applies what a dialog did to an object: added, replaced, or removed from the list.</summary>
        Public Sub UpdateElement(element As T, action As ActionRealiseSurObjet)
            Dim i = FindObjectIndexByGuid(element.ObjectId)
            Select Case action
                Case ActionRealiseSurObjet.Creation
                    If i = -1 Then Add(element) Else Item(i) = element
                Case ActionRealiseSurObjet.Suppression
                    If i <> -1 Then RemoveAt(i)
                Case ActionRealiseSurObjet.Rien, ActionRealiseSurObjet.Lecture
                Case Else
                    If i <> -1 Then Item(i) = element
            End Select
        End Sub

        ''' <summary>Reads every object again from the database.</summary>
        Public Sub ReloadAll()
            For Each e In Me.ToList
                e.Reload()
            Next
            ResetBindings()
        End Sub

        Private ReadOnly _Retires As New List(Of T)

        ''' <summary>When set, an object removed from the list is marked deleted and deleted at the next save.</summary>
        Public Property DeleteOnListRemove As Boolean

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim e = Item(index)
            If DeleteOnListRemove AndAlso e.DataState <> DataState.Deleted AndAlso e.DataState <> DataState.Added AndAlso e.Delete() Then _Retires.Add(e)
            MyBase.RemoveItem(index)
        End Sub

        Public ReadOnly Property ChangedItems As List(Of T)
            Get
                Return Me.Where(Function(i) i.IsDirty).ToList
            End Get
        End Property

#Region "Selection"

        Public Sub SelectAll()
            For Each i In Me
                i.Selected = True
            Next
        End Sub

        Public Sub SelectNone()
            For Each i In Me
                i.Selected = False
            Next
        End Sub

        Public ReadOnly Property SelectedItems As List(Of T)
            Get
                Return Me.Where(Function(i) i.Selected).ToList
            End Get
        End Property

        Public ReadOnly Property NombreTotalSelectionne As Integer
            Get
                Return Enumerable.Count(Me, Function(i) i.Selected)
            End Get
        End Property

#End Region

        ''' <summary>Adds one entity per row of the table.</summary>
        Public Sub Fill(dt As DataTable)
            RaiseListChangedEvents = False
            For Each row As DataRow In dt.Rows
                Dim e As New T
                e.Fill(row)
                Add(e)
            Next
            RaiseListChangedEvents = True
            ResetBindings()
        End Sub

        ''' <summary>Fills from the entity's table; the clause follows WHERE and may end with ORDER BY.</summary>
        Public Sub FillWhere(clause As String, ParamArray parameters As SqlParameter())
            Dim m = EntityMap.Of(GetType(T))
            Using db As New DataWorker
                Fill(db.GetDataTable(CommandType.Text, "SELECT * FROM " & m.Table & " WHERE " & clause, parameters))
            End Using
        End Sub

        ''' <summary>Adds the entities (copies of them when copie); with updatable, their changes are told to the list's bindings.</summary>
        Public Sub Fill(updatable As Boolean, copie As Boolean, items As IEnumerable(Of T))
            RaiseListChangedEvents = False
            For Each i In items
                Add(If(copie, DirectCast(i.Copy(), T), i))
            Next
            RaiseListChangedEvents = updatable
            ResetBindings()
        End Sub

        ''' <summary>Adds the entities themselves; with updatable, their changes are told to the list's bindings.</summary>
        Public Sub Fill(updatable As Boolean, items As IEnumerable(Of T))
            Fill(updatable, False, items)
        End Sub

        ''' <summary>Adds one entity per row of the table.</summary>
        Public Sub Fill(updatable As Boolean, dt As DataTable)
            Fill(dt)
        End Sub

        ''' <summary>Saves every changed entity, telling each write (DataSaved) or failure (DataSaveError); deleted ones leave the list.</summary>
        Public Overridable Function SaveToDatabase() As Boolean
            Dim ok = True
            For Each e In _Retires.ToList
                If e.SaveToDatabase() Then _Retires.Remove(e) Else ok = False
            Next
            For Each e In ChangedItems
                Dim action = If(e.DataState = DataState.Added, SaveAction.Add, If(e.DataState = DataState.Deleted, SaveAction.Delete, SaveAction.Update))
                If e.SaveToDatabase() Then
                    If action = SaveAction.Delete Then Remove(e)
                    RaiseEvent DataSaved(Me, New UpdatableDataEntityEventArgs(e, action))
                Else
                    ok = False
                    RaiseEvent DataSaveError(Me, New UpdatableDataEntityEventArgs(e, action))
                End If
            Next
            Return ok
        End Function

    End Class

End Namespace
