' Stand-in for the maker's Lordaren.Core.Entities: the kinds of tiers of the InterServices registry and
' the number that identifies a tiers (its kind, its registry number, the holding it belongs to).
Namespace Lordaren.Core.Entities

    ''' <summary>Kind of a tiers of the registry (stored as dbo.IS_TIERS.TypeTiers).</summary>
    Public Enum TypeTiersEnum
        Inconnu = 0
        ''' <summary>A person (farmer, customer).</summary>
        Personne = 1
        ''' <summary>A herd holder, attached to the person who runs it.</summary>
        Detenteur = 2
        ''' <summary>A producer of a holding (grouped by the holding's number).</summary>
        Producteur = 3
        ''' <summary>A winegrower owner (grouped by the holding's number).</summary>
        ProprietaireVigneron = 4
        ''' <summary>A tiers of a campaign; several tiers of one campaign share its number.</summary>
        Campagne = 5
        ''' <summary>A tiers attached under another's number; they share that number.</summary>
        TiersRattachable = 6
        ''' <summary>A shipper.</summary>
        Expediteur = 7
        ''' <summary>Any other beneficiary.</summary>
        BeneficiaireAutre = 8
    End Enum

    ''' <summary>
    ''' The number of a tiers: its kind, its registry number (8 digits) and, for producers, the number
    ''' of the holding they belong to. Two identifiers are equal when kind and number are; they are ordered
    ''' by kind, then number.
    ''' </summary>
    Public Class IdentifiantTiers
        Implements IComparable

        ''' <summary>Length of a registry number.</summary>
        Public Const LongueurNumero As Integer = 8

        Public Sub New(typeTiers As TypeTiersEnum, numero As String, Optional numeroDetenteur As String = Nothing)
            Me.TypeTiers = typeTiers
            Me.Numero = If(numero, String.Empty).Trim
            Me.NumeroDetenteur = If(String.IsNullOrEmpty(numeroDetenteur), Me.Numero, numeroDetenteur.Trim)
        End Sub

        Public ReadOnly Property TypeTiers As TypeTiersEnum
        Public ReadOnly Property Numero As String
        ''' <summary>Number of the holding the tiers belongs to (its own number when it has none).</summary>
        Public ReadOnly Property NumeroDetenteur As String

        ''' <summary>A complete registry number: 8 digits.</summary>
        Public ReadOnly Property IsValid As Boolean
            Get
                Return EstNumeroComplet(Numero)
            End Get
        End Property

        ''' <summary>The number as shown: "67 123 456" for a complete number.</summary>
        Public ReadOnly Property FormattedNumero As String
            Get
                Return Formater(Numero)
            End Get
        End Property

        Public Shared Function EstNumeroComplet(numero As String) As Boolean
            Return numero IsNot Nothing AndAlso numero.Length = LongueurNumero AndAlso numero.All(AddressOf Char.IsDigit)
        End Function

        Public Shared Function Formater(numero As String) As String
            If Not EstNumeroComplet(numero) Then Return If(numero, String.Empty)
            Return numero.Substring(0, 2) & " " & numero.Substring(2, 3) & " " & numero.Substring(5, 3)
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim o = TryCast(obj, IdentifiantTiers)
            Return o IsNot Nothing AndAlso o.TypeTiers = TypeTiers AndAlso o.Numero = Numero
        End Function

        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            Dim o = TryCast(obj, IdentifiantTiers)
            If o Is Nothing Then Return 1
            Dim c = TypeTiers.CompareTo(o.TypeTiers)
            Return If(c <> 0, c, String.CompareOrdinal(Numero, o.Numero))
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return Numero.GetHashCode Xor TypeTiers.GetHashCode
        End Function

        Public Overrides Function ToString() As String
            Return Numero
        End Function

    End Class

End Namespace
