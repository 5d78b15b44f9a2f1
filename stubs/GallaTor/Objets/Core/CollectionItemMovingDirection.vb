' Stand-in for the maker's GallaTor framework, GallaTor.Objets.Core: the way BaseEntityCollection.MoveItem moves an item.
Namespace GallaTor.Objets.Core

    ''' <summary>Towards the start of the list (Up) or its end (Down).</summary>
    Public Enum CollectionItemMovingDirection
        Up
        Down
    End Enum

End Namespace
