Imports Lordaren.Facturation.Objets

Namespace Controls
''' <summary>
''' Statut de suppression d'une prestation sur un bordereau
''' </summary>
<DebuggerStepThrough()>
Public NotInheritable Class BordereauEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Retourne le bordereau courant
    ''' </summary>
    Public ReadOnly Property CurrentBordereau As Bordereau

    ''' <summary>
    ''' Action effectuée sur le bordereau
    ''' </summary>
    Public ReadOnly Property Action As ControleBordereauAction

    ''' <summary>
    ''' Throws ArgumentNullException when no slip is given. Action is stored as received.
    ''' </summary>
    Public Sub New(currentBordereau As Bordereau, action As ControleBordereauAction)
        If currentBordereau Is Nothing Then Throw New ArgumentNullException("currentBordereau")

        ' Stores what Copy returns, not the instance passed in.
        Me._CurrentBordereau = currentBordereau.Copy
        Me._Action = action
    End Sub

End Class
End Namespace
