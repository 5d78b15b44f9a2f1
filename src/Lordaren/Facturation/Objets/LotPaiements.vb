Imports System.ComponentModel
Imports GallaTor.Data
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>
    ''' Un lot de paiements d'un organisme et d'une année, numéroté dans l'année : les factures réglées à la commande
    ''' (reçus) qu'on y rattache, dans un ordre numéroté, pour les passer ensemble en comptabilité. Validé, le lot ne
    ''' se modifie plus ; supprimé, ses factures en sont détachées.
    ''' </summary>
    <Table("dbo.FAC_LOT_PAIEMENTS", "IdLotPaiements")>
    Public Class LotPaiements
        Inherits EntiteOrganisme

        Private _IdLotPaiements As Integer
        Private _CodeAnnee As String
        Private _NumeroLot As Integer
        Private _Libelle As String
        Private _Commentaire As String
        Private _DateCreation As Date = Date.Today
        Private _DateCompta As Date
        Private _UserValidation As String
        Private _Factures As FactureCollection

        <Column("IdLotPaiements")>
        Public Property IdLotPaiements As Integer
            Get
                Return _IdLotPaiements
            End Get
            Set(value As Integer)
                SetValue(_IdLotPaiements, value)
            End Set
        End Property

        <Column("CdAnnee")>
        Public Property CodeAnnee As String
            Get
                Return _CodeAnnee
            End Get
            Set(value As String)
                SetValue(_CodeAnnee, value)
            End Set
        End Property

        ''' <summary>Le numéro du lot dans l'année de l'organisme, donné au premier enregistrement.</summary>
        <Column("NumeroLot")>
        Public Property NumeroLot As Integer
            Get
                Return _NumeroLot
            End Get
            Set(value As Integer)
                SetValue(_NumeroLot, value)
            End Set
        End Property

        <Column("Libelle")>
        Public Property Libelle As String
            Get
                Return _Libelle
            End Get
            Set(value As String)
                SetValue(_Libelle, value)
            End Set
        End Property

        <Column("Commentaire")>
        Public Property Commentaire As String
            Get
                Return _Commentaire
            End Get
            Set(value As String)
                SetValue(_Commentaire, value)
            End Set
        End Property

        <Column("DtCreation")>
        Public Property DateCreation As Date
            Get
                Return _DateCreation
            End Get
            Set(value As Date)
                SetValue(_DateCreation, value)
            End Set
        End Property

        ''' <summary>Le jour de la validation (passage en comptabilité) ; Nothing tant que le lot n'est pas validé.</summary>
        <Column("DtCompta")>
        Public Property DateCompta As Date
            Get
                Return _DateCompta
            End Get
            Set(value As Date)
                SetValue(_DateCompta, value)
            End Set
        End Property

        <Column("UserValidation")>
        Public Property UserValidation As String
            Get
                Return _UserValidation
            End Get
            Set(value As String)
                SetValue(_UserValidation, value)
            End Set
        End Property

        Public Property Annee As Annee
            Get
                Return If(String.IsNullOrEmpty(_CodeAnnee), Nothing, New Annee(_CodeAnnee))
            End Get
            Set(value As Annee)
                CodeAnnee = value?.Notation2Chiffres
            End Set
        End Property

        ''' <summary>Les factures du lot dans leur ordre ; celles d'un lot enregistré sont lues à la première demande.</summary>
        Public ReadOnly Property Factures As FactureCollection
            Get
                If _Factures Is Nothing Then _Factures = If(_IdLotPaiements <= 0, FactureCollection.NewInstance, FactureCollection.LoadForLotPaiements(_IdLotPaiements))
                Return _Factures
            End Get
        End Property

        Public ReadOnly Property HasValidation As Boolean
            Get
                Return _DateCompta <> Nothing
            End Get
        End Property

        ''' <summary>Un paiement par facture rattachée.</summary>
        Public ReadOnly Property NombrePaiements As Integer
            Get
                Return Factures.Count
            End Get
        End Property

        Public ReadOnly Property TotalTTC As Decimal
            Get
                Return Factures.Sum(Function(f) f.TotalTtc)
            End Get
        End Property

        Public ReadOnly Property LibelleNumeroLot As String
            Get
                Return _NumeroLot.ToString("0000", Globalization.CultureInfo.InvariantCulture)
            End Get
        End Property

        ''' <summary>Le numéro complet : organisme, année et numéro ("CARAE-24-0003").</summary>
        Public ReadOnly Property LibelleNumeroLotComplet As String
            Get
                Return CodeOrganisme & "-" & _CodeAnnee & "-" & LibelleNumeroLot
            End Get
        End Property

#Region "Règles"

        ''' <summary>Valide le lot du jour (sans effet sur un lot déjà validé).</summary>
        Public Sub ValiderLot()
            If HasValidation Then Return
            DateCompta = Date.Today
            UserValidation = Global.Lordaren.Apps.GestIpg.GestIpgRuntimeSettings.LoginUtilisateur()
        End Sub

        ''' <summary>Ote la validation : le lot se modifie de nouveau.</summary>
        Public Sub OterValidationLot()
            DateCompta = Nothing
            UserValidation = Nothing
        End Sub

        ''' <summary>Numérote les factures dans l'ordre de la liste, de 1 à n, et enregistre les numéros changés.</summary>
        Public Function RenumeroterFactures() As Boolean
            For i = 0 To Factures.Count - 1
                Factures(i).OrdreLotPaiements = CShort(i + 1)
            Next
            Return Factures.SaveToDatabase()
        End Function

        ''' <summary>Range la liste des factures (elle-même, que les grilles affichent) dans l'ordre de leurs numéros.</summary>
        Public Sub TrierFactures()
            Dim tri = Factures.OrderBy(Function(f) If(f.OrdreLotPaiements, Short.MaxValue)).ToList
            If tri.SequenceEqual(Factures) Then Return
            Factures.RaiseListChangedEvents = False
            For i = 0 To tri.Count - 1
                Factures(i) = tri(i)
            Next
            Factures.RaiseListChangedEvents = True
            Factures.ResetBindings()
        End Sub

        Protected Overrides Sub ValidateRules(errors As List(Of String))
            MyBase.ValidateRules(errors)
            If Annee Is Nothing Then errors.Add("L'année du lot est obligatoire.")
        End Sub

        ''' <summary>Un lot validé ne se supprime pas.</summary>
        Protected Overrides Function CanBeDeleted() As Boolean
            Return Not HasValidation
        End Function

#End Region

#Region "Persistance"

        ''' <summary>
        ''' Enregistre le lot, numéroté à la suite des lots de l'année au premier enregistrement ; supprimé, ses
        ''' factures en sont d'abord détachées, dans la même transaction.
        ''' </summary>
        Public Overrides Function SaveToDatabase() As Boolean
            If DataState = DataState.Deleted Then _Factures = Nothing
            Return EnregistrerNumeroteDansAnnee("dbo.FAC_LOT_PAIEMENTS", "NumeroLot", "CdAnnee", _CodeAnnee, _NumeroLot, Sub(n) NumeroLot = n, _IdLotPaiements,
                                                "UPDATE dbo.FAC_FACTURE SET CdLotPaiements = NULL, OrdreLotPaiements = NULL WHERE CdLotPaiements = @id")
        End Function

        Public Overrides Function Reload() As Boolean
            Dim ok = MyBase.Reload()
            _Factures = Nothing
            Return ok
        End Function

        Public Overrides Sub Fill(row As DataRow)
            MyBase.Fill(row)
            _Factures = Nothing
        End Sub

        ''' <summary>Une copie du lot (les factures déjà lues sont partagées).</summary>
        Public Shadows Function Copy() As LotPaiements
            Return DirectCast(MyBase.Copy(), LotPaiements)
        End Function

        ''' <summary>Le lot de cet identifiant, ou Nothing.</summary>
        Public Shared Function Load(idLot As Integer) As LotPaiements
            Dim c As New LotPaiementsCollection
            c.FillWhere("IdLotPaiements = @id", New SqlParameter("@id", idLot))
            Return c.FirstOrDefault
        End Function

#End Region

    End Class

    ''' <summary>Une liste de lots de paiements.</summary>
    Public Class LotPaiementsCollection
        Inherits BaseEntityCollection(Of LotPaiements)

        Public Sub New()
        End Sub

        Public Sub New(items As IEnumerable(Of LotPaiements))
            MyBase.New(items)
        End Sub

        Public Shared Function NewInstance() As LotPaiementsCollection
            Return New LotPaiementsCollection
        End Function

        Public Shared Function NewInstance(items As IEnumerable(Of LotPaiements)) As LotPaiementsCollection
            Return New LotPaiementsCollection(items)
        End Function

        ''' <summary>Les lots d'une année et d'un organisme, par numéro : les validés (valides) et ceux qui ne le sont pas (nonValides).</summary>
        Public Shared Function Load(annee As Annee, org As Organisme, valides As Boolean, nonValides As Boolean, handler As DataWorkerEventHandler) As LotPaiementsCollection
            Dim c As New LotPaiementsCollection
            If Not valides AndAlso Not nonValides Then Return c
            Dim sql = "SELECT * FROM dbo.FAC_LOT_PAIEMENTS WHERE CdOrganisme = @org AND CdAnnee = @an"
            If Not valides Then sql &= " AND DtCompta IS NULL"
            If Not nonValides Then sql &= " AND DtCompta IS NOT NULL"
            Using db As New DataWorker
                c.Fill(db.GetDataTable(handler, CommandType.Text, sql & " ORDER BY NumeroLot",
                                       New SqlParameter("@org", org.IdOrganisme), New SqlParameter("@an", annee.Notation2Chiffres)))
            End Using
            Return c
        End Function

    End Class

    ''' <summary>Ce qui a été fait sur un lot de paiements, dit à ceux qui l'affichent.</summary>
    Public Class LotPaiementsUpdatedEventArgs
        Inherits EventArgs

        Public Sub New(lot As LotPaiements, action As ActionRealiseSurObjet)
            CurrentLotPaiements = lot
            Me.Action = action
        End Sub

        Public ReadOnly Property CurrentLotPaiements As LotPaiements
        Public ReadOnly Property Action As ActionRealiseSurObjet

    End Class

End Namespace
