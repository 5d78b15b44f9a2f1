' Stand-in for the maker's Lordaren.InterServices.Objets: the tiers of the InterServices registry
' (dbo.IS_TIERS), their addresses (dbo.IS_TIERS_ADRESSE) and herds (dbo.IS_CHEPTEL), and the filters
' the tiers selectors apply. The registry is outside the billing program: its tables ship empty.
Imports System.Globalization
Imports GallaTor.Domain.Entities
Imports GallaTor.Objets.Core
Imports Lordaren.Core.Data
Imports Lordaren.Core.Entities
Imports Microsoft.Data.SqlClient

Namespace Lordaren.InterServices.Objets

    ''' <summary>
    ''' Which kinds of tiers a selector admits. Flags: Personne (persons), Agriculteur (holders,
    ''' producers, winegrowers), Rattache (campaign and attached tiers), Autre (shippers, other
    ''' beneficiaries). Tous admits every tiers.
    ''' </summary>
    <Flags>
    Public Enum TiersFilterMode
        Aucun = 0
        Personne = 1
        Agriculteur = 2
        ''' <summary>Persons and farm holdings.</summary>
        NAP = Personne Or Agriculteur
        Rattache = 8
        Autre = 16
        Tous = 99
        ClientsEtFournisseurs = Tous
    End Enum

    ''' <summary>A tiers (a person, a holder, a company…) of the registry.</summary>
    <Table("dbo.IS_TIERS", "IdTiers")>
    Public Class Tiers
        Inherits BaseEntity

        Private _Adresses As List(Of AdresseTiers)

        <Column("IdTiers")> Public Property IdTiers As Integer
        <Column("TypeTiers")> Public Property TypeTiers As TypeTiersEnum
        <Column("Numero")> Public Property Numero As String
        <Column("NumeroDetenteur")> Public Property NumeroDetenteur As String
        ''' <summary>The tiers this one is attached to (a holder's person), if any.</summary>
        <Column("IdTiersRattachement")> Public Property IdTiersRattachement As Integer?
        <Column("Civilite")> Public Property Civilite As String
        <Column("Nom")> Public Property Nom As String
        <Column("Prenom")> Public Property Prenom As String
        <Column("CodeOctagri")> Public Property CodeOctagri As String
        <Column("Telephone")> Public Property Telephone As String
        <Column("Fax")> Public Property Fax As String
        <Column("DtDebutActivite")> Public Property DateDebutActivite As DateOnly
        ''' <summary>End of activity; DateOnly.MinValue while active.</summary>
        <Column("DtFinActivite")> Public Property DateFinActivite As DateOnly

        ''' <summary>Identifies this record (several records may share a number).</summary>
        Public ReadOnly Property TiersUniqueId As String
            Get
                Return IdTiers.ToString(CultureInfo.InvariantCulture)
            End Get
        End Property

        Public ReadOnly Property NumeroTiers As Global.Lordaren.Core.Entities.IdentifiantTiers
            Get
                Return New Global.Lordaren.Core.Entities.IdentifiantTiers(TypeTiers, Numero, NumeroDetenteur)
            End Get
        End Property

        ''' <summary>The registry number as stored.</summary>
        Public ReadOnly Property IdentifiantTiers As String
            Get
                Return Numero
            End Get
        End Property

        Public ReadOnly Property FormattedNumeroTiers As String
            Get
                Return Global.Lordaren.Core.Entities.IdentifiantTiers.Formater(Numero)
            End Get
        End Property

        Public ReadOnly Property DenominationTiers As String
            Get
                Return (If(Nom, "") & " " & If(Prenom, "")).Trim
            End Get
        End Property

        Public ReadOnly Property LibelleTiersComplet As String
            Get
                Return FormattedNumeroTiers & " - " & DenominationTiers
            End Get
        End Property

        Public ReadOnly Property CommuneTiers As String
            Get
                Return AdressePrincipale?.Commune
            End Get
        End Property

        ''' <summary>Active on that day: started (or no start known) and not ended before.</summary>
        Public Function EstActif(jour As DateOnly) As Boolean
            Return DateDebutActivite <= jour AndAlso (DateFinActivite = DateOnly.MinValue OrElse DateFinActivite >= jour)
        End Function

#Region "Addresses"

        Private Function Adresse(type As String) As AdresseTiers
            If _Adresses Is Nothing Then _Adresses = AdresseTiers.Load(IdTiers)
            Return _Adresses.FirstOrDefault(Function(a) a.TypeAdresse = type)
        End Function

        ''' <summary>The main address ('P'), or Nothing.</summary>
        Public ReadOnly Property AdressePrincipale As IAdresse
            Get
                Return Adresse(AdresseTiers.Principale)
            End Get
        End Property

        ''' <summary>The billing address ('F'), else the main one, or Nothing.</summary>
        Public ReadOnly Property AdresseFacturation As IAdresse
            Get
                Return If(Adresse(AdresseTiers.Facturation), Adresse(AdresseTiers.Principale))
            End Get
        End Property

        ''' <summary>The special delivery address ('D'), else the main one, or Nothing.</summary>
        Public ReadOnly Property AdresseDistributionSpeciale As IAdresse
            Get
                Return If(Adresse(AdresseTiers.DistributionSpeciale), Adresse(AdresseTiers.Principale))
            End Get
        End Property

        ''' <summary>Name, main address, country, telephone and fax, one per line.</summary>
        Public ReadOnly Property AdresseCompleteAvecPaysTelFaxFormatted As String
            Get
                Dim lignes As New List(Of String) From {(If(Civilite, "") & " " & DenominationTiers).Trim}
                Dim a = AdressePrincipale
                If a IsNot Nothing Then
                    lignes.Add(a.Adresse1)
                    lignes.Add(a.Adresse2)
                    lignes.Add((If(a.CodePostal, "") & " " & If(a.Commune, "")).Trim)
                    lignes.Add(a.Pays)
                End If
                If Not String.IsNullOrEmpty(Telephone) Then lignes.Add("Tél : " & Telephone)
                If Not String.IsNullOrEmpty(Fax) Then lignes.Add("Fax : " & Fax)
                Return String.Join(Environment.NewLine, lignes.Where(Function(l) Not String.IsNullOrWhiteSpace(l)))
            End Get
        End Property

#End Region

        ''' <summary>What the registry knows of the tiers' herds (its own and its holders').</summary>
        Public ReadOnly Property InfoCheptel As InfoCheptel
            Get
                Return InfoCheptel.Load(IdTiers)
            End Get
        End Property

        ''' <summary>The tiers' company page in Octagri (base address: parameter OCTAGRI_URL), or Nothing without a code.</summary>
        Public ReadOnly Property LienHttpOctagri As String
            Get
                If String.IsNullOrEmpty(CodeOctagri) Then Return Nothing
                Return RefParamDivers.GetTexteParam("OCTAGRI_URL") & "/entreprise/" & Uri.EscapeDataString(CodeOctagri)
            End Get
        End Property

#Region "Loading"

        ''' <summary>The tiers of that record, or Nothing.</summary>
        Public Shared Function GetTiers(tiersUniqueId As String) As Tiers
            Dim id As Integer
            If Not Integer.TryParse(tiersUniqueId, NumberStyles.None, CultureInfo.InvariantCulture, id) Then Return Nothing
            Return TiersCollection.Read("IdTiers = @id", New SqlParameter("@id", id)).FirstOrDefault
        End Function

        ''' <summary>The tiers of that kind and number (the one active today first), or Nothing.</summary>
        Public Shared Function GetTiers(numeroTiers As Global.Lordaren.Core.Entities.IdentifiantTiers) As Tiers
            If numeroTiers Is Nothing Then Return Nothing
            Return Choisir(TiersCollection.Read("Numero = @n AND TypeTiers = @t ORDER BY DtDebutActivite DESC NULLS LAST",
                                                New SqlParameter("@n", numeroTiers.Numero), New SqlParameter("@t", CShort(numeroTiers.TypeTiers))))
        End Function

        ''' <summary>The tiers of that number that the filter admits (the one active today first), or Nothing.</summary>
        Public Shared Function GetTiers(numero As String, filtre As TiersFilterMode) As Tiers
            Return Choisir(TiersCollection.Read("Numero = @n ORDER BY DtDebutActivite DESC NULLS LAST", New SqlParameter("@n", numero)).
                           Where(Function(t) Admet(filtre, t.TypeTiers)))
        End Function

        Private Shared Function Choisir(candidats As IEnumerable(Of Tiers)) As Tiers
            Dim today = DateOnly.FromDateTime(Date.Today)
            Return If(candidats.FirstOrDefault(Function(t) t.EstActif(today)), candidats.FirstOrDefault)
        End Function

        ''' <summary>Whether the filter admits that kind of tiers.</summary>
        Public Shared Function Admet(filtre As TiersFilterMode, type As TypeTiersEnum) As Boolean
            If filtre = TiersFilterMode.Tous Then Return True
            Dim groupe As TiersFilterMode
            Select Case type
                Case TypeTiersEnum.Personne
                    groupe = TiersFilterMode.Personne
                Case TypeTiersEnum.Detenteur, TypeTiersEnum.Producteur, TypeTiersEnum.ProprietaireVigneron
                    groupe = TiersFilterMode.Agriculteur
                Case TypeTiersEnum.Campagne, TypeTiersEnum.TiersRattachable
                    groupe = TiersFilterMode.Rattache
                Case Else
                    groupe = TiersFilterMode.Autre
            End Select
            Return (filtre And groupe) <> 0
        End Function

        ''' <summary>The tiers attached to this one (a person's holders), by start of activity, latest first.</summary>
        Public Function GetTiersRattaches() As TiersCollection
            Return TiersCollection.Read("IdTiersRattachement = @id ORDER BY DtDebutActivite DESC NULLS LAST", New SqlParameter("@id", IdTiers))
        End Function

#End Region

        Public Shared Operator =(a As Tiers, b As Tiers) As Boolean
            Return Object.Equals(a, b)
        End Operator

        Public Shared Operator <>(a As Tiers, b As Tiers) As Boolean
            Return Not Object.Equals(a, b)
        End Operator

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim o = TryCast(obj, Tiers)
            Return o IsNot Nothing AndAlso o.IdTiers = IdTiers
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return IdTiers
        End Function

        Public Overrides Function ToString() As String
            Return LibelleTiersComplet
        End Function

    End Class

    ''' <summary>A list of tiers.</summary>
    Public Class TiersCollection
        Inherits BaseEntityCollection(Of Tiers)

        Public Sub New()
        End Sub

        Public Sub New(items As IEnumerable(Of Tiers))
            MyBase.New(items)
        End Sub

        Public Shared Function NewInstance() As TiersCollection
            Return New TiersCollection
        End Function

        Public Shared Function NewInstance(items As IEnumerable(Of Tiers)) As TiersCollection
            Return New TiersCollection(items)
        End Function

        ''' <summary>Every tiers holding that number (whatever its kind), latest start of activity first.</summary>
        Public Shared Function LoadNumTiers(numeroTiers As Global.Lordaren.Core.Entities.IdentifiantTiers) As TiersCollection
            If numeroTiers Is Nothing Then Return New TiersCollection
            Return Read("Numero = @n ORDER BY DtDebutActivite DESC NULLS LAST", New SqlParameter("@n", numeroTiers.Numero))
        End Function

        Friend Shared Function Read(clause As String, ParamArray parameters As SqlParameter()) As TiersCollection
            Dim l As New TiersCollection
            l.FillWhere(clause, parameters)
            Return l
        End Function

    End Class

    ''' <summary>An address of a tiers (main 'P', billing 'F', special delivery 'D').</summary>
    Public Class AdresseTiers
        Implements IAdresse

        Public Const Principale As String = "P"
        Public Const Facturation As String = "F"
        Public Const DistributionSpeciale As String = "D"

        Public Property TypeAdresse As String
        Public Property Civilite As String Implements IAdresse.Civilite
        Public Property Nom As String Implements IAdresse.Nom
        Public Property Adresse1 As String Implements IAdresse.Adresse1
        Public Property Adresse2 As String Implements IAdresse.Adresse2
        Public Property CodePostal As String Implements IAdresse.CodePostal
        Public Property Commune As String Implements IAdresse.Commune
        Public Property Pays As String Implements IAdresse.Pays

        Friend Shared Function Load(idTiers As Integer) As List(Of AdresseTiers)
            Return Lignes("SELECT * FROM dbo.IS_TIERS_ADRESSE WHERE CdTiers = @id", New SqlParameter("@id", idTiers)).
                Select(Function(r) New AdresseTiers With {
                    .TypeAdresse = CStr(r("TypeAdresse")),
                    .Civilite = Texte(r("Civilite")), .Nom = Texte(r("Nom")),
                    .Adresse1 = Texte(r("Adresse1")), .Adresse2 = Texte(r("Adresse2")),
                    .CodePostal = Texte(r("CodePostal")), .Commune = Texte(r("Commune")), .Pays = Texte(r("Pays"))}).ToList
        End Function

        Public Overrides Function ToString() As String
            Return String.Join(", ", {Adresse1, Adresse2, (If(CodePostal, "") & " " & If(Commune, "")).Trim}.Where(Function(l) Not String.IsNullOrWhiteSpace(l)))
        End Function

    End Class

    ''' <summary>What the registry knows of a tiers' herds.</summary>
    Public Class InfoCheptel

        ''' <summary>One of the herds is flagged: its animals' passports are held back.</summary>
        Public Property EstFlaguePasseport As Boolean

        Friend Shared Function Load(idTiers As Integer) As InfoCheptel
            Using db = NewLordarenDataWorker.NewInstance
                Dim n = db.ExecuteScalar(CommandType.Text,
                    "SELECT COUNT(*) FROM dbo.IS_CHEPTEL WHERE EstFlaguePasseport <> 0 AND (CdTiers = @id OR CdTiers IN (SELECT IdTiers FROM dbo.IS_TIERS WHERE IdTiersRattachement = @id))",
                    New SqlParameter("@id", idTiers))
                Return New InfoCheptel With {.EstFlaguePasseport = Convert.ToInt64(n) > 0}
            End Using
        End Function

    End Class

End Namespace
