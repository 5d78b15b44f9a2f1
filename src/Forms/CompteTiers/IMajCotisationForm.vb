' Contract for a showable form that raises CotisationUpdated with its event data and exposes a
' LectureSeule flag.
Imports GallaTor.Winforms.KryptonToolkit

Namespace Forms.CompteTiers
Public Interface IMajCotisationForm
    Inherits IShowWinform

    ' Evènements
    Event CotisationUpdated As EventHandler(Of Facturation.Objets.CotisationUpdatedEventArgs)

    ' Propriétés
    Property LectureSeule As Boolean


End Interface
End Namespace
