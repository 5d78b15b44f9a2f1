' Stand-in for the maker's GallaTor persistence: how an entity names its table and columns.
Namespace GallaTor.Objets.Core

    ''' <summary>The table an entity is stored in, and its key columns (comma-separated; a single Integer key is numbered by the database).</summary>
    <AttributeUsage(AttributeTargets.Class, Inherited:=True)>
    Public NotInheritable Class TableAttribute
        Inherits Attribute

        Public Sub New(name As String, key As String)
            Me.Name = name
            Me.Key = key
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Key As String

    End Class

    ''' <summary>The column a property is stored in.</summary>
    <AttributeUsage(AttributeTargets.Property, Inherited:=True)>
    Public NotInheritable Class ColumnAttribute
        Inherits Attribute

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String

    End Class

    ''' <summary>DataStateChanged event data.</summary>
    Public Class DataStateChangedEventArgs
        Inherits EventArgs

        Public Sub New(oldState As DataState, newState As DataState)
            Me.OldState = oldState
            Me.NewState = newState
        End Sub

        Public ReadOnly Property OldState As DataState
        Public ReadOnly Property NewState As DataState

    End Class

End Namespace
