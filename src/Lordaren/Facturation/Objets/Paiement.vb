Imports GallaTor.Objets.Core
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Un paiement d'une facture : sa date, son montant, son type ; validé quand il entre dans un bordereau.</summary>
    <Table("dbo.FAC_PAIEMENT", "IdPaiement")>
    Public Class Paiement
        Inherits BaseEntity

        ''' <summary>
        ''' InsertItem in PaiementCollection treats 0 as an unsaved payment: it is never matched by
        ''' identifier and is always inserted.
        ''' </summary>
        Private _IdPaiement As Integer
        Private _CodeFacture As Integer
        Private _DatePaiement As DateOnly
        Private _MontantPaye As Decimal
        Private _CodeTypePaiement As String
        Private _Detail As String
        Private _EstAutomatique As Boolean
        ''' <summary>
        ''' The default Date means the payment is not validated. HasValidation tests for it, and a
        ''' set date blocks deletion.
        ''' </summary>
        Private _DateValidation As Date
        ''' <summary>
        ''' No value means the payment has no bordereau, and LibelleBordereau then returns Nothing.
        ''' </summary>
        Private _CodeBordereau As Integer?
        ''' <summary>
        ''' Backs HasIncidentPaiement, which is mapped to the EstIncident column even though the
        ''' property's name differs.
        ''' </summary>
        Private _EstIncident As Boolean

        <Column("IdPaiement")>
        Public Property IdPaiement As Integer
            Get
                Return _IdPaiement
            End Get
            Set(value As Integer)
                SetValue(_IdPaiement, value)
            End Set
        End Property

        <Column("CdFacture")>
        Public Property CodeFacture As Integer
            Get
                Return _CodeFacture
            End Get
            Set(value As Integer)
                SetValue(_CodeFacture, value)
            End Set
        End Property

        <Column("DtPaiement")>
        Public Property DatePaiement As DateOnly
            Get
                Return _DatePaiement
            End Get
            Set(value As DateOnly)
                SetValue(_DatePaiement, value)
            End Set
        End Property

        <Column("MontantPaye")>
        Public Property MontantPaye As Decimal
            Get
                Return _MontantPaye
            End Get
            Set(value As Decimal)
                SetValue(_MontantPaye, value)
            End Set
        End Property

        ''' <summary>Le type de paiement (FATYPA).</summary>
        <Column("CdTypePaiement")>
        Public Property CodeTypePaiement As String
            Get
                Return _CodeTypePaiement
            End Get
            Set(value As String)
                SetValue(_CodeTypePaiement, value)
            End Set
        End Property

        <Column("Detail")>
        Public Property Detail As String
            Get
                Return _Detail
            End Get
            Set(value As String)
                SetValue(_Detail, value)
            End Set
        End Property

        <Column("EstAutomatique")>
        Public Property EstAutomatique As Boolean
            Get
                Return _EstAutomatique
            End Get
            Set(value As Boolean)
                SetValue(_EstAutomatique, value)
            End Set
        End Property

        <Column("DtValidation")>
        Public Property DateValidation As Date
            Get
                Return _DateValidation
            End Get
            Set(value As Date)
                SetValue(_DateValidation, value)
            End Set
        End Property

        <Column("CdBordereau")>
        Public Property CodeBordereau As Integer?
            Get
                Return _CodeBordereau
            End Get
            Set(value As Integer?)
                SetValue(_CodeBordereau, value)
            End Set
        End Property

        <Column("EstIncident")>
        Public Property HasIncidentPaiement As Boolean
            Get
                Return _EstIncident
            End Get
            Set(value As Boolean)
                SetValue(_EstIncident, value)
            End Set
        End Property

        Public ReadOnly Property HasValidation As Boolean
            Get
                ' In Visual Basic, comparing a Date with Nothing compares it with the default
                ' Date, so any date that has been assigned counts as validated.
                Return _DateValidation <> Nothing
            End Get
        End Property

        Public ReadOnly Property LibelleTypePaiement As String
            Get
                ' The label is looked up in the FATYPA reference list using the stored code.
                Return References.Libelle("FATYPA", _CodeTypePaiement)
            End Get
        End Property

        Public ReadOnly Property LibelleTypeValidation As String
            Get
                ' Every validated payment shows "Bordereau", whatever its CodeTypeValidation
                ' holds.
                Return If(HasValidation, "Bordereau", Nothing)
            End Get
        End Property

        Public ReadOnly Property LibelleBordereau As String
            Get
                ' For example, CodeBordereau 42 gives "N° 42". The invariant culture keeps the
                ' digits from depending on the user's regional settings.
                Return If(_CodeBordereau.HasValue, "N° " & _CodeBordereau.Value.ToString(Globalization.CultureInfo.InvariantCulture), Nothing)
            End Get
        End Property

        Protected Overrides Sub ValidateRules(errors As List(Of String))
            ' Zero counts as invalid: 0 fails and 0.01 passes.
            If _MontantPaye <= 0 Then errors.Add("Le montant payé doit être positif.")
            ' A DateOnly that was never set holds MinValue, so an unset date is caught here.
            If _DatePaiement = DateOnly.MinValue Then errors.Add("La date de paiement est obligatoire.")
            ' Only a null or empty code is caught here.
            If String.IsNullOrEmpty(_CodeTypePaiement) Then errors.Add("Le type de paiement est obligatoire.")
        End Sub

        ''' <summary>Un paiement validé (entré dans un bordereau) ne se supprime pas.</summary>
        Protected Overrides Function CanBeDeleted() As Boolean
            ' Once a validation date is set, the payment can no longer be deleted.
            Return Not HasValidation
        End Function

    End Class

    ''' <summary>Les paiements d'une facture.</summary>
    Public Class PaiementCollection
        Inherits BaseEntityCollection(Of Paiement)

        Public Shared Function Load(idFacture As Integer) As PaiementCollection
            Dim c As New PaiementCollection
            ' Payments on the same date are ordered by IdPaiement, so the order of a facture's
            ' payments is the same on every load.
            c.FillWhere("CdFacture = @f ORDER BY DtPaiement, IdPaiement", New SqlParameter("@f", idFacture))
            Return c
        End Function

        ''' <summary>Un paiement enregistré que la liste tient déjà (même identifiant) y prend sa place au lieu d'y figurer deux fois.</summary>
        Protected Overrides Sub InsertItem(index As Integer, item As Paiement)
            ' An unsaved payment (identifier 0) skips the search. A saved payment is matched
            ' against the first held payment with the same identifier.
            Dim tenu = If(item.IdPaiement = 0, Nothing, Me.FirstOrDefault(Function(p) p.IdPaiement = item.IdPaiement))
            ' A match is replaced at the held payment's own position, and the requested index is
            ' ignored. For example, with identifiers 5 and 8 held, inserting another instance with
            ' identifier 8 overwrites position 1 and the list still holds two payments.
            If tenu Is Nothing Then MyBase.InsertItem(index, item) Else SetItem(IndexOf(tenu), item)
        End Sub

        Public ReadOnly Property ActiveItems As List(Of Paiement)
            Get
                ' Payments marked Deleted stay in the collection until it is saved, so this
                ' filters them out. ToList returns a new list, and changing that list does not
                ' change the collection.
                Return Me.Where(Function(p) p.DataState <> DataState.Deleted).ToList
            End Get
        End Property

        ''' <summary>Applique à la liste un paiement créé, modifié ou supprimé dans le contrôle de saisie.</summary>
        Public Overloads Sub UpdateElement(paiement As Paiement, action As ActionRealiseSurObjet)
            ' A Nothing payment throws here, before any lookup.
            ArgumentNullException.ThrowIfNull(paiement, NameOf(paiement))
            ' The lookup uses ObjectId rather than IdPaiement, so a payment created but not yet
            ' saved, still at identifier 0, can be found. A result of -1 means the payment is
            ' absent.
            Dim i = FindObjectIndexByGuid(paiement.ObjectId)
            Select Case action
                Case ActionRealiseSurObjet.Creation
                    ' Creation ignores the lookup. Add goes through the overridden InsertItem, so
                    ' a saved payment whose identifier is already held replaces that entry.
                    Add(paiement)
                Case ActionRealiseSurObjet.Modification, ActionRealiseSurObjet.Suppression
                    ' Both modification and deletion require the payment to be in the list
                    ' already.
                    If i = -1 Then Throw New UpdateEntityCollectionException(Of Paiement)(paiement, "Le paiement n'est pas dans la liste de la facture.")
                    ' A deletion does not remove the entry. The received instance is stored in
                    ' place, exactly as for a modification.
                    Item(i) = paiement
            End Select
            ' The event is raised after every call, even when the action matches neither case and
            ' the list is left unchanged.
            RaiseEvent PaiementsChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Un paiement a été ajouté, modifié ou supprimé.</summary>
        Public Event PaiementsChanged As EventHandler

    End Class

    ''' <summary>Ce qui a été fait sur un paiement dans le contrôle de saisie.</summary>
    Public Class PaiementUpdatedEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' The arguments are stored as given, with no null check.
        ''' </summary>
        Public Sub New(paiement As Paiement, action As ActionRealiseSurObjet)
            CurrentPaiement = paiement
            Me.Action = action
        End Sub

        Public ReadOnly Property CurrentPaiement As Paiement
        Public ReadOnly Property Action As ActionRealiseSurObjet

    End Class

End Namespace
