' Carries a LotCde and a ControleLotCdeAction to event handlers as read-only values. The
' constructor throws ArgumentNullException for Nothing and keeps the value returned by
' current.Copy, not the caller's reference.
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Controls
Namespace Controls
<DebuggerStepThrough> Public NotInheritable Class LotCdeEventArgs : Inherits EventArgs

    Private _CurrentLotCde As LotCde
    Private _Action As ControleLotCdeAction

    Public Sub New(current As LotCde, action As ControleLotCdeAction)
        If current Is Nothing Then Throw New ArgumentNullException("current")
        _CurrentLotCde = current.Copy
        _Action = action
    End Sub

    Public ReadOnly Property CurrentLotCde As LotCde
        Get
            Return _CurrentLotCde
        End Get
    End Property

    Public ReadOnly Property Action As ControleLotCdeAction
        Get
            Return _Action
        End Get
    End Property

End Class
End Namespace
