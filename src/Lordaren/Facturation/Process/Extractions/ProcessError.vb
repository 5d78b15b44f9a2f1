Imports System.ComponentModel
Imports System.Globalization

Namespace Global.Lordaren.Facturation.Process.Extractions

    ''' <summary>Une erreur qu'un traitement a relevée sur un élément : son numéro et son message.</summary>
    Public Class ProcessError

        Public Sub New(errorNumber As Integer, errorMessage As String)
            Me.ErrorNumber = errorNumber
            Me.ErrorMessage = errorMessage
        End Sub

        Public ReadOnly Property ErrorNumber As Integer
        Public ReadOnly Property ErrorMessage As String

        ''' <summary>Le numéro sur trois chiffres ("002").</summary>
        Public ReadOnly Property LibelleErrorNumber As String
            Get
                Return ErrorNumber.ToString("000", CultureInfo.InvariantCulture)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return LibelleErrorNumber & " - " & ErrorMessage
        End Function

    End Class

    ''' <summary>Un élément d'un traitement qui porte les erreurs relevées sur lui.</summary>
    Public Interface IProcessErrors

        ReadOnly Property Errors As BindingList(Of ProcessError)

    End Interface

End Namespace
