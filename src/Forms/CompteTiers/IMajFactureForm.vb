' Contract for a showable form that raises FactureUpdated with its event data and exposes a
' LectureSeule flag.
Imports GallaTor.Winforms.KryptonToolkit

Namespace Forms.CompteTiers
Public Interface IMajFactureForm
    Inherits IShowWinform

    ' Evènements
    Event FactureUpdated As EventHandler(Of Facturation.Objets.FactureUpdatedEventArgs)

    ' Propriétés
    Property LectureSeule As Boolean

End Interface
End Namespace
