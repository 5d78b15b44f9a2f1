' Carries a LotPaiements and a ControleLotPaiementsAction to event handlers as read-only values.
' The constructor throws ArgumentNullException for Nothing and stores the value returned by
' currentLotPaiements.Copy, not the caller's reference. DebuggerStepThrough makes the debugger
' step over these members.
Imports Lordaren.Facturation.Objets

Namespace Controls
<DebuggerStepThrough> Public NotInheritable Class LotPaiementsEventArgs : Inherits EventArgs

    Private _CurrentLotPaiements As LotPaiements
    Private _Action As ControleLotPaiementsAction

    Public Sub New(currentLotPaiements As LotPaiements, action As ControleLotPaiementsAction)
        If currentLotPaiements Is Nothing Then Throw New ArgumentNullException("currentLotPaiements")
        _CurrentLotPaiements = currentLotPaiements.Copy
        _Action = action
    End Sub

    Public ReadOnly Property CurrentLotPaiements As LotPaiements
        Get
            Return _CurrentLotPaiements
        End Get
    End Property

    Public ReadOnly Property Action As ControleLotPaiementsAction
        Get
            Return _Action
        End Get
    End Property

End Class
End Namespace
