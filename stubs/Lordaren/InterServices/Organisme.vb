' Stand-in for the maker's Lordaren.InterServices.Objets: organismes and comptabilités of the
' InterServices registry, read from its tables (dbo.IS_ORGANISME, dbo.IS_COMPTABILITE).
Imports Lordaren.Core.Data
Imports Microsoft.Data.SqlClient

Namespace Lordaren.InterServices.Objets

    ''' <summary>An organisme (a body that bills its services).</summary>
    Public Class Organisme

        Public Property IdOrganisme As String
        Public Property LibelleCourt As String
        Public Property Libelle As String
        Public Property CodeComptabilite As Integer
        Public Property EstGds As Boolean
        Public Property EstAtm As Boolean

        Public ReadOnly Property Comptabilite As Comptabilite
            Get
                Return Comptabilite.GetComptabilite(CodeComptabilite)
            End Get
        End Property

        Friend Shared Function FromRow(r As DataRow) As Organisme
            Return New Organisme With {
                .IdOrganisme = CStr(r("IdOrganisme")),
                .LibelleCourt = CStr(r("LibelleCourt")),
                .Libelle = CStr(r("Libelle")),
                .CodeComptabilite = CInt(r("CdComptabilite")),
                .EstGds = CInt(r("EstGds")) <> 0,
                .EstAtm = CInt(r("EstAtm")) <> 0}
        End Function

        ''' <summary>The organisme of that code, or Nothing.</summary>
        Public Shared Function GetOrganisme(id As String) As Organisme
            Using db = NewLordarenDataWorker.NewInstance
                Dim r = db.GetDataRow(CommandType.Text, "SELECT * FROM dbo.IS_ORGANISME WHERE IdOrganisme = @id", New SqlParameter("@id", id))
                Return If(r Is Nothing, Nothing, FromRow(r))
            End Using
        End Function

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

        ''' <summary>Every organisme, by short name.</summary>
        Public Shared Function GetOrganismeCollection(Optional withEmpty As Boolean = False) As OrganismeCollection
            Dim l As New OrganismeCollection
            If withEmpty Then l.Add(Nothing)
            Using db = NewLordarenDataWorker.NewInstance
                For Each r As DataRow In db.GetDataTable(CommandType.Text, "SELECT * FROM dbo.IS_ORGANISME ORDER BY LibelleCourt").Rows
                    l.Add(Organisme.FromRow(r))
                Next
            End Using
            Return l
        End Function

    End Class

    ''' <summary>A comptabilité (a ledger an organisme books into).</summary>
    Public Class Comptabilite

        Public Property IdComptabilite As Integer
        Public Property Libelle As String

        Public Shared Function GetComptabilite(id As Integer) As Comptabilite
            Using db = NewLordarenDataWorker.NewInstance
                Dim r = db.GetDataRow(CommandType.Text, "SELECT * FROM dbo.IS_COMPTABILITE WHERE IdComptabilite = @id", New SqlParameter("@id", id))
                If r Is Nothing Then Return Nothing
                Return New Comptabilite With {.IdComptabilite = CInt(r("IdComptabilite")), .Libelle = CStr(r("Libelle"))}
            End Using
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim o = TryCast(obj, Comptabilite)
            Return o IsNot Nothing AndAlso o.IdComptabilite = IdComptabilite
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return IdComptabilite
        End Function

        Public Overrides Function ToString() As String
            Return Libelle
        End Function

    End Class

End Namespace
