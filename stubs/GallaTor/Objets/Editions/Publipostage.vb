' Stand-in for the maker's GallaTor.Objets.Editions mail merge: what a document model and a mail merge
' are to the screens that list models and connect a running mail merge to their status and cursor.
' (Only these two declarations so far; the engine itself belongs here too.)
Imports GallaTor.Winforms.KryptonToolkit.Controls

Namespace GallaTor.Objets.Editions

    ''' <summary>A document model a mail merge prints.</summary>
    Public MustInherit Class BaseModeleEdition

        Public Property CodeModele As Integer
        Public Property Libelle As String

        Public Overrides Function ToString() As String
            Return Libelle
        End Function

    End Class

    ''' <summary>A mail merge under way; a screen connects it to show its progress.</summary>
    Public Interface IBasePublipostage
        Inherits IUserInterfaceComplientEvents
    End Interface

End Namespace
