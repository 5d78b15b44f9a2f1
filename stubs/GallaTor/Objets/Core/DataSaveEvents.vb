' Stand-in for the maker's GallaTor.Objets.Core: what a collection tells of each entity it saved (or failed
' to save): the entity and the kind of write.
Namespace GallaTor.Objets.Core

    ''' <summary>The kind of write a save made for an entity.</summary>
    Public Enum SaveAction
        None = 0
        Add = 1
        Update = 2
        Delete = 3
    End Enum

    ''' <summary>DataSaved / DataSaveError event data: the entity and its write.</summary>
    Public Class UpdatableDataEntityEventArgs
        Inherits EventArgs

        Public Sub New(entity As BaseEntity, action As SaveAction)
            Me.Entity = entity
            Me.SaveAction = action
        End Sub

        Public ReadOnly Property Entity As BaseEntity
        Public ReadOnly Property SaveAction As SaveAction

    End Class

End Namespace
