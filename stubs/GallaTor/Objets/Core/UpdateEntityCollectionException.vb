' Stand-in for the maker's GallaTor.Objets.Core.UpdateEntityCollectionException: a list could not take a change of one of its entities.
Namespace GallaTor.Objets.Core

    Public Class UpdateEntityCollectionException(Of T As BaseEntity)
        Inherits Exception

        Public Sub New(entity As T, message As String)
            MyBase.New(message)
            Me.Entity = entity
        End Sub

        Public ReadOnly Property Entity As T

    End Class

End Namespace
