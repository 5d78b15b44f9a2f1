' Stand-in for the maker's GallaTor entity collection base: a bindable list of entities, filled from
' the entity's table, saved as a whole.
Imports System.ComponentModel
Imports GallaTor.Data
Imports Microsoft.Data.SqlClient

Namespace GallaTor.Objets.Core

    ''' <summary>A bindable list of entities.</summary>
    Public Class BaseEntityCollection(Of T As {BaseEntity, New})
        Inherits BindingList(Of T)

        Public Event DataSaved As EventHandler
        Public Event DataSaveError As EventHandler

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

        ''' <summary>Saves every changed entity; deleted ones leave the list.</summary>
        Public Function SaveToDatabase() As Boolean
            Dim ok = True
            For Each e In _Retires.ToList
                If e.SaveToDatabase() Then _Retires.Remove(e) Else ok = False
            Next
            For Each e In ChangedItems
                If e.SaveToDatabase() Then
                    If e.DataState = DataState.Deleted Then Remove(e)
                Else
                    ok = False
                End If
            Next
            If ok Then RaiseEvent DataSaved(Me, EventArgs.Empty) Else RaiseEvent DataSaveError(Me, EventArgs.Empty)
            Return ok
        End Function

    End Class

End Namespace
