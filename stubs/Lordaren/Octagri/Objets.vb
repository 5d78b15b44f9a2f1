' Stand-in for the maker's Lordaren.Octagri.Objets: the companies and orders of the Octagri system, read
' from the stand-in tables dbo.OCT_ENTREPRISE and dbo.OCT_COMMANDE (they ship empty). Links into Octagri
' start with the registry parameter OCTAGRI_URL.
Imports GallaTor.Domain.Entities
Imports Lordaren.Core.Data
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Lordaren.Octagri.Objets

    ''' <summary>A company of Octagri (the Chambre's customer file).</summary>
    Public Class EntrepriseOctagri
        Implements IAdresse

        Public Property CodeEntrepriseCA67 As String
        Public Property NumeroComptabiliteCA67 As String
        Public Property Civilite As String Implements IAdresse.Civilite
        Public Property Nom As String Implements IAdresse.Nom
        Public Property Adresse As String

        ''' <summary>The first address line (Adresse), under its address name.</summary>
        Public ReadOnly Property Adresse1 As String Implements IAdresse.Adresse1
            Get
                Return Adresse
            End Get
        End Property
        Public Property Adresse2 As String Implements IAdresse.Adresse2
        Public Property CodePostal As String Implements IAdresse.CodePostal
        Public Property Commune As String Implements IAdresse.Commune
        Public Property Pays As String Implements IAdresse.Pays

        ''' <summary>The address the company is billed at.</summary>
        Public ReadOnly Property AdresseFacturation As IAdresse
            Get
                Return Me
            End Get
        End Property

        ''' <summary>The company of that code, or Nothing.</summary>
        Public Shared Function GetEntreprise(codeEntreprise As String) As EntrepriseOctagri
            If String.IsNullOrEmpty(codeEntreprise) Then Return Nothing
            Dim r = Ligne("SELECT * FROM dbo.OCT_ENTREPRISE WHERE CodeEntreprise = @code", New SqlParameter("@code", codeEntreprise))
            If r Is Nothing Then Return Nothing
            Return New EntrepriseOctagri With {
                .CodeEntrepriseCA67 = CStr(r("CodeEntreprise")), .NumeroComptabiliteCA67 = Texte(r("NumeroComptabilite")),
                .Civilite = Texte(r("Civilite")), .Nom = Texte(r("Nom")), .Adresse = Texte(r("Adresse1")), .Adresse2 = Texte(r("Adresse2")),
                .CodePostal = Texte(r("CodePostal")), .Commune = Texte(r("Commune")), .Pays = Texte(r("Pays"))}
        End Function

    End Class

    ''' <summary>An order of Octagri, known by its key (the invoices' OctagriCleRdo).</summary>
    Public Class CommandeOctagri

        Public Property CleRdo As String
        Public Property CodeEntreprise As String
        Public Property Titre As String
        Public Property EnCours As Decimal
        Public Property LibelleStatut As String
        Public Property MontantHT As Decimal
        Public Property MontantTVA As Decimal
        Public Property MontantTtc As Decimal

        ''' <summary>The order's page in Octagri.</summary>
        Public ReadOnly Property LienHttpOctagri As String
            Get
                Return RefParamDivers.GetTexteParam("OCTAGRI_URL") & "/commande/" & Uri.EscapeDataString(CleRdo)
            End Get
        End Property

        Friend Shared Function FromRow(r As DataRow) As CommandeOctagri
            Return New CommandeOctagri With {
                .CleRdo = CStr(r("CleRdo")), .CodeEntreprise = Texte(r("CodeEntreprise")),
                .Titre = Texte(r("Titre")), .EnCours = CDec(r("EnCours")),
                .LibelleStatut = Texte(r("LibelleStatut")),
                .MontantHT = CDec(r("MontantHT")), .MontantTVA = CDec(r("MontantTVA")), .MontantTtc = CDec(r("MontantTTC"))}
        End Function

    End Class

    ''' <summary>A list of Octagri orders.</summary>
    Public Class CommandeOctagriCollection
        Inherits List(Of CommandeOctagri)

        Public Shared Function NewInstance() As CommandeOctagriCollection
            Return New CommandeOctagriCollection
        End Function

        ''' <summary>The orders of those keys that Octagri knows, in key order.</summary>
        Public Shared Function Load(clesRdo As IEnumerable(Of String)) As CommandeOctagriCollection
            Dim l As New CommandeOctagriCollection
            Dim cles = clesRdo.Where(Function(c) Not String.IsNullOrEmpty(c)).Distinct.ToArray
            If cles.Length = 0 Then Return l
            l.AddRange(Lignes("SELECT * FROM dbo.OCT_COMMANDE WHERE CleRdo = ANY(@cles) ORDER BY CleRdo", New SqlParameter("@cles", cles)).Select(AddressOf CommandeOctagri.FromRow))
            Return l
        End Function

    End Class

End Namespace
