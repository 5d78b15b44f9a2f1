' Contract for a showable form that raises CommandeUpdated with its event data and exposes a
' LectureSeule flag.
Imports GallaTor.Winforms.KryptonToolkit

Namespace Forms.CompteTiers
Public Interface IMajCommandeForm
    Inherits IShowWinform

    ' Evènements
    Event CommandeUpdated As EventHandler(Of Facturation.Objets.CommandeUpdatedEventArgs)

    ' Propriétés
    Property LectureSeule As Boolean

End Interface
End Namespace
