' Stand-in for the maker's Lordaren.InterServices.Objets: the organismes of the InterServices registry,
' read from its table dbo.IS_ORGANISME.
Imports Lordaren.Core.Data
Imports Microsoft.Data.SqlClient

Namespace Lordaren.InterServices.Objets

    ''' <summary>An organisme (a body that bills its services).</summary>
    Public Class Organisme

        Public Property IdOrganisme As String
        Public Property LibelleCourt As String
        Public Property LibelleLong As String
        ''' <summary>Code of the ledger the organisme books into.</summary>
        Public Property CodeComptabilite As String
        Public Property EstGds As Boolean
        Public Property EstAtm As Boolean
        ''' <summary>The area the organisme covers: a département or the whole region.</summary>
        Public Property Departement As Departement

        Public ReadOnly Property Comptabilite As Comptabilite
            Get
                Return Comptabilite.GetComptabilite(CodeComptabilite)
            End Get
        End Property

        ''' <summary>The options of the organisme's ledger on that day.</summary>
        Public Function GetOptions(jour As Date) As OptionsComptabilite
            Return Comptabilite.GetOptions(jour)
        End Function

        Public Function GetOptions(jour As DateOnly) As OptionsComptabilite
            Return Comptabilite.GetOptions(jour)
        End Function

        Friend Shared Function FromRow(r As DataRow) As Organisme
            Return New Organisme With {
                .IdOrganisme = CStr(r("IdOrganisme")),
                .LibelleCourt = CStr(r("LibelleCourt")),
                .LibelleLong = CStr(r("Libelle")),
                .CodeComptabilite = CStr(r("CdComptabilite")),
                .EstGds = CInt(r("EstGds")) <> 0,
                .EstAtm = CInt(r("EstAtm")) <> 0,
                .Departement = CType(CInt(r("Departement")), Departement)}
        End Function

        ''' <summary>The organisme of that code, or Nothing.</summary>
        Public Shared Function GetOrganisme(id As String) As Organisme
            Dim r = Ligne("SELECT * FROM dbo.IS_ORGANISME WHERE IdOrganisme = @id", New SqlParameter("@id", id))
            Return If(r Is Nothing, Nothing, FromRow(r))
        End Function

        Public Shared Operator =(a As Organisme, b As Organisme) As Boolean
            Return Object.Equals(a, b)
        End Operator

        Public Shared Operator <>(a As Organisme, b As Organisme) As Boolean
            Return Not Object.Equals(a, b)
        End Operator

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim o = TryCast(obj, Organisme)
            Return o IsNot Nothing AndAlso o.IdOrganisme = IdOrganisme
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return If(IdOrganisme, "").GetHashCode
        End Function

        Public Overrides Function ToString() As String
            Return LibelleCourt
        End Function

    End Class

    ''' <summary>A list of organismes.</summary>
    Public Class OrganismeCollection
        Inherits List(Of Organisme)

        Public Shared Function NewInstance() As OrganismeCollection
            Return New OrganismeCollection
        End Function

        ''' <summary>Every organisme, by short name (after an empty entry when asked).</summary>
        Public Shared Function GetOrganismeCollection(Optional withEmpty As Boolean = False) As OrganismeCollection
            Dim l As New OrganismeCollection
            If withEmpty Then l.Add(Nothing)
            l.AddRange(Read("SELECT * FROM dbo.IS_ORGANISME ORDER BY LibelleCourt"))
            Return l
        End Function

        Friend Shared Function Read(sql As String, ParamArray parameters As SqlParameter()) As OrganismeCollection
            Dim l As New OrganismeCollection
            l.AddRange(Lignes(sql, parameters).Select(AddressOf Organisme.FromRow))
            Return l
        End Function

    End Class

End Namespace
