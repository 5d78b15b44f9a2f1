Imports System.ComponentModel
Imports Lordaren.InterServices.Objets

Namespace Global.Lordaren.Facturation.Process.Extractions

    ''' <summary>Une ligne d'une extraction de commandes : un tiers à qui commander la prestation, et ce qui l'en empêche.</summary>
    Public Class CommandeAExtraire
        Implements IProcessErrors, INotifyPropertyChanged

        Private _Selected As Boolean

        Public Sub New(tiers As Tiers, categories As String)
            Me.Tiers = tiers
            Me.Categories = categories
        End Sub

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        <Browsable(False)>
        Public ReadOnly Property Tiers As Tiers

        Public Property Selected As Boolean
            Get
                Return _Selected
            End Get
            Set(value As Boolean)
                ' Returns early when the value is unchanged, so PropertyChanged is raised only on
                ' a real change.
                If value = _Selected Then Return
                _Selected = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(NameOf(Selected)))
            End Set
        End Property

        Public ReadOnly Property IdentifiantTiers As String
            Get
                Return Tiers.FormattedNumeroTiers
            End Get
        End Property

        Public ReadOnly Property DenominationTiers As String
            Get
                Return Tiers.DenominationTiers
            End Get
        End Property

        Public ReadOnly Property CommuneTiers As String
            Get
                Return Tiers.CommuneTiers
            End Get
        End Property

        ''' <summary>Les catégories des cheptels du tiers retenus par la recherche ("CPL, HCP").</summary>
        Public ReadOnly Property Categories As String

        ''' <summary>
        ''' Counted from Errors on each read. Adding to Errors does not notify this property, which
        ''' is why AjouterErreur raises its change itself.
        ''' </summary>
        Public ReadOnly Property NombreErreurs As Integer
            Get
                Return Errors.Count
            End Get
        End Property

        ''' <summary>
        ''' A BindingList, so additions to the error list raise the list's own change events.
        ''' </summary>
        <Browsable(False)>
        Public ReadOnly Property Errors As New BindingList(Of ProcessError) Implements IProcessErrors.Errors

        ''' <summary>Relève une erreur ; une ligne en erreur n'est plus choisie.</summary>
        Friend Sub AjouterErreur(numero As Integer, message As String)
            Errors.Add(New ProcessError(numero, message))
            ' Deselecting goes through the Selected setter, which notifies only if the line was
            ' selected. NombreErreurs is notified after the error is already in the list.
            Selected = False
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(NameOf(NombreErreurs)))
        End Sub

    End Class

End Namespace
