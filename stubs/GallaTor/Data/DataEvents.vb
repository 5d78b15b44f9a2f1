' Stand-in for the maker's GallaTor.Data events: what a data worker tells the screen that asked for a query.
Namespace GallaTor.Data

    ''' <summary>Base of the events a data worker raises while it runs a query.</summary>
    Public Class DataWorkerEventArgs
        Inherits EventArgs

        Public Sub New(commandText As String)
            Me.CommandText = commandText
        End Sub

        Public ReadOnly Property CommandText As String

    End Class

    ''' <summary>A query that changes data is about to run.</summary>
    Public Class BeginExecQueryEventArgs
        Inherits DataWorkerEventArgs

        Public Sub New(commandText As String)
            MyBase.New(commandText)
        End Sub

    End Class

    ''' <summary>A query that reads data is about to run.</summary>
    Public Class BeginLoadDataEventArgs
        Inherits DataWorkerEventArgs

        Public Sub New(commandText As String)
            MyBase.New(commandText)
        End Sub

    End Class

    ''' <summary>The handler a screen hands to a load (usually BaseForm.HandleBaseFormEvents).</summary>
    Public Delegate Sub DataWorkerEventHandler(sender As Object, e As DataWorkerEventArgs)

    ''' <summary>What a load reports to a screen that hands an EventHandler(Of DataProcessingEventArgs).</summary>
    Public Class DataProcessingEventArgs
        Inherits DataWorkerEventArgs

        Public Sub New(commandText As String)
            MyBase.New(commandText)
        End Sub

    End Class

End Namespace
