' Stand-in for the maker's GallaTor framework, GallaTor.Objets.Editions: IBasePublipostage and IEditionRelance,
' what the screens call on a mail merge (publipostage) engine.
Imports GallaTor.Objets.References
Imports GallaTor.Winforms.KryptonToolkit.Controls

Namespace GallaTor.Objets.Editions

    ''' <summary>
    ''' A mail merge: elements are added, then printed, one document per element. Its requests to the
    ''' screen (cursor, status) come through <see cref="IUserInterfaceComplientEvents"/>, so a screen
    ''' connects it with ConnectBaseFormEvents for the time of a print.
    ''' </summary>
    Public Interface IBasePublipostage
        Inherits IUserInterfaceComplientEvents

        ''' <summary>The model the engine prints (Nothing when it was built without one).</summary>
        ReadOnly Property Modele As BaseModeleEdition
        ''' <summary>The year the documents are printed for.</summary>
        ReadOnly Property Annee As Annee
        ''' <summary>How many elements wait to be printed.</summary>
        ReadOnly Property NombreElements As Integer

        ''' <summary>Adds an element to print.</summary>
        Sub AjouterElement(element As Object)
        ''' <summary>Prints one document per element on the default printer, one copy.</summary>
        Sub Print()
        ''' <summary>Prints one document per element on the printer and copies chosen; nothing when the choice was cancelled.</summary>
        Sub Print(imprimante As ChoosePrinterEventArgs)
        ''' <summary>Prints the document of an edition of the history again, and records the reprint.</summary>
        Sub Reedition(edition As BaseEditHisto)
        ''' <summary>Prints a reminder of each edition added with <see cref="IEditionRelance.AjouterElementRelance"/>.</summary>
        Sub PrintRelance()
        ''' <summary>Empties the engine (elements, reminders, documents printed) for another print.</summary>
        Sub ResetPublipostage()

    End Interface

    ''' <summary>A mail merge that can print reminders of earlier editions.</summary>
    Public Interface IEditionRelance

        ''' <summary>Adds an edition of the history to remind by the next <see cref="IBasePublipostage.PrintRelance"/>.</summary>
        Sub AjouterElementRelance(edition As BaseEditHisto)

    End Interface

End Namespace
