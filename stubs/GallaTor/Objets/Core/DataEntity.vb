' Stand-in for the maker's GallaTor data entity bases: the names under which code handles an entity that
' is read (DataEntity) or also written (UpdatableDataEntity). BaseEntity derives from both.
Namespace GallaTor.Objets.Core

    ''' <summary>An object read from the database.</summary>
    Public MustInherit Class DataEntity

        ''' <summary>Reads the object again from the database; False when it is no longer there.</summary>
        Public MustOverride Function Reload() As Boolean

    End Class

    ''' <summary>An object read from and written to the database.</summary>
    Public MustInherit Class UpdatableDataEntity
        Inherits DataEntity

        ''' <summary>Writes the object's state to the database.</summary>
        Public MustOverride Function SaveToDatabase() As Boolean

    End Class

End Namespace
