Imports GallaTor.Extensions
Imports GallaTor.Objets.Core
Imports Lordaren.Core.Data
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>
    ''' Un bordereau d'encaissement : les paiements d'un organisme remis ensemble à la comptabilité
    ''' (FAC_PAIEMENT.CdBordereau). Ce qu'en lisent le détail des factures et la saisie des titres.
    ''' </summary>
    <Table("dbo.FAC_BORDEREAU", "IdBordereau")>
    Public Class Bordereau
        Inherits EntiteOrganisme

        Private _IdBordereau As Integer
        Private _CodeAnnee As String
        Private _NumeroOrdre As Integer
        Private _DateValidation As Date
        Private _NombrePaiements As Integer
        Private _Total As Decimal
        Private _Factures As FactureCollection

        <Column("IdBordereau")>
        Public Property IdBordereau As Integer
            Get
                Return _IdBordereau
            End Get
            Set(value As Integer)
                SetValue(_IdBordereau, value)
            End Set
        End Property

        <Column("Annee")>
        Public Property CodeAnnee As String
            Get
                Return _CodeAnnee
            End Get
            Set(value As String)
                SetValue(_CodeAnnee, value)
            End Set
        End Property

        <Column("NumeroOrdre")>
        Public Property NumeroOrdre As Integer
            Get
                Return _NumeroOrdre
            End Get
            Set(value As Integer)
                SetValue(_NumeroOrdre, value)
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

        <Column("NbPaiements")>
        Public Property NombrePaiements As Integer
            Get
                Return _NombrePaiements
            End Get
            Set(value As Integer)
                SetValue(_NombrePaiements, value)
            End Set
        End Property

        <Column("Total")>
        Public Property Total As Decimal
            Get
                Return _Total
            End Get
            Set(value As Decimal)
                SetValue(_Total, value)
            End Set
        End Property

        Public ReadOnly Property HasValidation As Boolean
            Get
                Return _DateValidation <> Nothing
            End Get
        End Property

        Public ReadOnly Property LibelleNumeroBordereauComplet As String
            Get
                Return "{0}-{1}-{2}".ToFormatInvariant(CodeOrganisme, _CodeAnnee, _NumeroOrdre.ToString("0000", Globalization.CultureInfo.InvariantCulture))
            End Get
        End Property

        ''' <summary>Les factures dont un paiement est dans le bordereau.</summary>
        Public ReadOnly Property Factures As FactureCollection
            Get
                If _Factures Is Nothing Then
                    _Factures = New FactureCollection
                    _Factures.FillWhere("IdFacture IN (SELECT CdFacture FROM dbo.FAC_PAIEMENT WHERE CdBordereau = @id) ORDER BY IdFacture", New SqlParameter("@id", _IdBordereau))
                End If
                Return _Factures
            End Get
        End Property

        Public ReadOnly Property ImputationsComptables As BilanImputationComptaDictionary
            Get
                Return Factures.ImputationsComptables
            End Get
        End Property

        Public ReadOnly Property Tarifications As TarifArticleForStatsDictionary
            Get
                Return Factures.Tarifications
            End Get
        End Property

        ''' <summary>Recompte les paiements du bordereau et leur total ; relire : relit d'abord les factures.</summary>
        Public Sub CalculerTotaux(Optional relire As Boolean = False)
            If relire Then _Factures = Nothing
            Using db = NewLordarenDataWorker.NewInstance
                Dim r = db.GetDataRow(CommandType.Text, "SELECT COUNT(*) AS n, COALESCE(SUM(MontantPaye), 0) AS t FROM dbo.FAC_PAIEMENT WHERE CdBordereau = @id", New SqlParameter("@id", _IdBordereau))
                NombrePaiements = CInt(r("n"))
                Total = CDec(r("t"))
            End Using
        End Sub

        Public Overrides Sub Reload()
            MyBase.Reload()
            _Factures = Nothing
        End Sub

        Public Shadows Function Copy() As Bordereau
            Dim c = DirectCast(MyBase.Copy(), Bordereau)
            c._Factures = Nothing
            Return c
        End Function

    End Class

    ''' <summary>La CVO d'une facture reversée par un bordereau ATM.</summary>
    Public Class BilanCvoCotisation

        Public Property Facture As Facture

    End Class

    ''' <summary>Un bordereau de reversement ATM : les factures dont il reverse la CVO (FAC_FACTURE.CdBordereauATM).</summary>
    <Table("dbo.FAC_BORDEREAU_ATM", "IdBordereauAtm")>
    Public Class BordereauAtm
        Inherits EntiteOrganisme

        Private _IdBordereauAtm As Integer
        Private _CodeAnnee As String
        Private _NumeroOrdre As Integer

        <Column("IdBordereauAtm")>
        Public Property IdBordereauAtm As Integer
            Get
                Return _IdBordereauAtm
            End Get
            Set(value As Integer)
                SetValue(_IdBordereauAtm, value)
            End Set
        End Property

        <Column("Annee")>
        Public Property CodeAnnee As String
            Get
                Return _CodeAnnee
            End Get
            Set(value As String)
                SetValue(_CodeAnnee, value)
            End Set
        End Property

        <Column("NumeroOrdre")>
        Public Property NumeroOrdre As Integer
            Get
                Return _NumeroOrdre
            End Get
            Set(value As Integer)
                SetValue(_NumeroOrdre, value)
            End Set
        End Property

        Public ReadOnly Property LibelleNumeroBordereauAtmComplet As String
            Get
                Return "{0}-{1}-{2}".ToFormatInvariant(CodeOrganisme, _CodeAnnee, _NumeroOrdre.ToString("0000", Globalization.CultureInfo.InvariantCulture))
            End Get
        End Property

        Public ReadOnly Property Factures As List(Of BilanCvoCotisation)
            Get
                Dim c As New FactureCollection
                c.FillWhere("CdBordereauATM = @id ORDER BY IdFacture", New SqlParameter("@id", _IdBordereauAtm))
                Return c.Select(Function(f) New BilanCvoCotisation With {.Facture = f}).ToList
            End Get
        End Property

        Public Shadows Function Copy() As BordereauAtm
            Return DirectCast(MyBase.Copy(), BordereauAtm)
        End Function

    End Class

    ''' <summary>Un bordereau de transfert de dette ATM : les cotisations (FAC_BILAN_CVO.CdTransfertDetteAtm) dont il transfère la CVO.</summary>
    <Table("dbo.FAC_TRANSFERT_DETTE_ATM", "IdTransfertDetteAtm")>
    Public Class BordereauTransDetteAtm
        Inherits EntiteOrganisme

        Private _IdTransfertDetteAtm As Integer
        Private _CodeAnnee As String
        Private _NumeroOrdre As Integer

        <Column("IdTransfertDetteAtm")>
        Public Property IdTransfertDetteAtm As Integer
            Get
                Return _IdTransfertDetteAtm
            End Get
            Set(value As Integer)
                SetValue(_IdTransfertDetteAtm, value)
            End Set
        End Property

        <Column("Annee")>
        Public Property CodeAnnee As String
            Get
                Return _CodeAnnee
            End Get
            Set(value As String)
                SetValue(_CodeAnnee, value)
            End Set
        End Property

        <Column("NumeroOrdre")>
        Public Property NumeroOrdre As Integer
            Get
                Return _NumeroOrdre
            End Get
            Set(value As Integer)
                SetValue(_NumeroOrdre, value)
            End Set
        End Property

        Public ReadOnly Property AnneeComptable As GallaTor.Objets.References.Annee
            Get
                Return If(String.IsNullOrEmpty(_CodeAnnee), Nothing, New GallaTor.Objets.References.Annee(_CodeAnnee))
            End Get
        End Property

        Public ReadOnly Property LibelleNumeroBordereauTransDetteAtmComplet As String
            Get
                Return "{0}-{1}-{2}".ToFormatInvariant(CodeOrganisme, _CodeAnnee, _NumeroOrdre.ToString("0000", Globalization.CultureInfo.InvariantCulture))
            End Get
        End Property

        Public ReadOnly Property Cotisations As List(Of BilanCvoCotisation)
            Get
                Dim c As New FactureCollection
                c.FillWhere("IdFacture IN (SELECT CdFacture FROM dbo.FAC_BILAN_CVO WHERE CdTransfertDetteAtm = @id) ORDER BY IdFacture", New SqlParameter("@id", _IdTransfertDetteAtm))
                Return c.Select(Function(f) New BilanCvoCotisation With {.Facture = f}).ToList
            End Get
        End Property

    End Class

End Namespace
