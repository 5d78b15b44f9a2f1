' Stand-in for the maker's GallaTor framework, GallaTor.Winforms.KryptonToolkit.Controls: IUserInterfaceComplientEvents,
' the requests a user control (or a worker) sends to the screen hosting it, and their event data.
Imports GallaTor.UI.Core

Namespace GallaTor.Winforms.KryptonToolkit.Controls

    ''' <summary>
    ''' What an element asks of the screen that hosts it: cursor, status text, data-processing notices.
    ''' <c>BaseForm.ConnectBaseFormEvents</c> subscribes the screen to these events and
    ''' <c>BaseForm.DisconnectBaseFormEvents</c> unsubscribes it.
    ''' </summary>
    Public Interface IUserInterfaceComplientEvents

        ''' <summary>Asks for the hourglass cursor.</summary>
        Event CursorSetHourglassRequested As EventHandler
        ''' <summary>Asks for the default cursor.</summary>
        Event CursorSetDefautRequested As EventHandler
        ''' <summary>Asks the screen to show a status text with an icon.</summary>
        Event StatusSetInfoRequested As EventHandler(Of StatusInfoEventArgs)
        ''' <summary>Asks the screen to clear its status text and progress bar.</summary>
        Event ResetAllStatusInfoRequested As EventHandler
        ''' <summary>Passes on a data worker's notice (GallaTor.Data BeginExecQuery / BeginLoadData event data).</summary>
        Event DataProcessing As EventHandler

    End Interface

    ''' <summary>A status text and its icon.</summary>
    Public Class StatusInfoEventArgs
        Inherits EventArgs

        Public Sub New(icone As FormIcons, statut As String)
            Me.Icone = icone
            Me.Statut = statut
        End Sub

        Public ReadOnly Property Icone As FormIcons
        Public ReadOnly Property Statut As String

    End Class

End Namespace
