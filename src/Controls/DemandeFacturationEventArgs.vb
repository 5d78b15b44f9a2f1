' Event data carrying a DemandeFacturation and a ControleDemandeFacturationAction, both fixed at
' construction and exposed read-only.
Option Infer Off
Option Strict On

Imports System.Diagnostics

Namespace Controls
''' <summary>
''' The debugger steps over this class's members.
''' </summary>
<DebuggerStepThrough()>
Public NotInheritable Class DemandeFacturationEventArgs
    Inherits EventArgs

    Private _CurrentDemandeFacturation As Lordaren.Facturation.Objets.DemandeFacturation
    Private _Action As ControleDemandeFacturationAction

    Public Sub New(currentDemandeFacturation As Lordaren.Facturation.Objets.DemandeFacturation, action As ControleDemandeFacturationAction)
      ' A Nothing argument throws here, before Copy would be called on it.
      ArgumentNullException.ThrowIfNull(currentDemandeFacturation, NameOf(currentDemandeFacturation))

      ' Stores the result of Copy, not the instance the caller passed in.
      _CurrentDemandeFacturation = currentDemandeFacturation.Copy
      _Action = action
    End Sub

    Public ReadOnly Property CurrentDemandeFacturation As Lordaren.Facturation.Objets.DemandeFacturation
      Get
        Return _CurrentDemandeFacturation
      End Get
    End Property

    Public ReadOnly Property Action As ControleDemandeFacturationAction
      Get
        Return _Action
      End Get
    End Property
End Class
End Namespace
