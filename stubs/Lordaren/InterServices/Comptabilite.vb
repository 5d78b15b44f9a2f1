' Stand-in for the maker's Lordaren.InterServices.Objets: the comptabilités (ledgers) of the InterServices
' registry, their options over time and the dates of their last synchronisation with an outside system,
' read from dbo.IS_COMPTABILITE, dbo.IS_COMPTABILITE_OPTIONS and dbo.IS_COMPTABILITE_SYNC.
Imports Lordaren.Core.Data
Imports Microsoft.Data.SqlClient

Namespace Lordaren.InterServices.Objets

    ''' <summary>A comptabilité (a ledger organismes book into), known by its code ("CAR", "GDS"…).</summary>
    Public Class Comptabilite

        Public Property IdComptabilite As String
        Public Property Libelle As String
        ''' <summary>Code of the group of ledgers kept together (synchronised together), or empty.</summary>
        Public Property Groupe As String
        Public Property DateDebutValidite As Date
        Public Property EstComptabiliteCAAlsace As Boolean

        Friend Shared Function FromRow(r As DataRow) As Comptabilite
            Return New Comptabilite With {
                .IdComptabilite = CStr(r("IdComptabilite")),
                .Libelle = CStr(r("Libelle")),
                .Groupe = If(Texte(r("Groupe")), String.Empty),
                .DateDebutValidite = CDate(r("DtDebutValidite")),
                .EstComptabiliteCAAlsace = CInt(r("EstComptabiliteCAAlsace")) <> 0}
        End Function

        ''' <summary>The ledger of that code, or Nothing.</summary>
        Public Shared Function GetComptabilite(id As String) As Comptabilite
            Dim r = Ligne("SELECT * FROM dbo.IS_COMPTABILITE WHERE IdComptabilite = @id", New SqlParameter("@id", id))
            Return If(r Is Nothing, Nothing, FromRow(r))
        End Function

        ''' <summary>The options in force on that day (all off before the first ones).</summary>
        Public Function GetOptions(jour As Date) As OptionsComptabilite
            Dim r = Ligne("SELECT * FROM dbo.IS_COMPTABILITE_OPTIONS WHERE CdComptabilite = @id AND DtDebutValidite <= @jour ORDER BY DtDebutValidite DESC LIMIT 1",
                          New SqlParameter("@id", IdComptabilite), New SqlParameter("@jour", jour.Date))
            If r Is Nothing Then Return New OptionsComptabilite
            Return New OptionsComptabilite With {
                .EstComptabiliteMuse = CInt(r("EstComptabiliteMuse")) <> 0,
                .EstComptabiliteQualiac = CInt(r("EstComptabiliteQualiac")) <> 0,
                .UsesOctagri = CInt(r("UsesOctagri")) <> 0}
        End Function

        Public Function GetOptions(jour As DateOnly) As OptionsComptabilite
            Return GetOptions(jour.ToDateTime(TimeOnly.MinValue))
        End Function

        ''' <summary>When the ledger was last synchronised with that system ("MUSE", "OCTA"); Date.MinValue if never.</summary>
        Public Function GetLastSyncDate(systeme As String) As Date
            Dim r = LastSync(systeme)
            Return If(r Is Nothing, Date.MinValue, CDate(r("DtSynchro")))
        End Function

        ''' <summary>Who last synchronised the ledger with that system, or Nothing.</summary>
        Public Function GetLastSyncUser(systeme As String) As String
            Dim r = LastSync(systeme)
            Return If(r Is Nothing, Nothing, CStr(r("UserSynchro")))
        End Function

        Private Function LastSync(systeme As String) As DataRow
            Return Ligne("SELECT * FROM dbo.IS_COMPTABILITE_SYNC WHERE CdComptabilite = @id AND Systeme = @sys",
                         New SqlParameter("@id", IdComptabilite), New SqlParameter("@sys", systeme))
        End Function

        ''' <summary>Records a synchronisation with that system (inside the open transaction, if any).</summary>
        Public Sub SetLastSync(systeme As String, dateSynchro As Date, auteur As String)
            Using db = NewLordarenDataWorker.NewInstance
                db.ExecuteNonQuery(CommandType.Text,
                    "INSERT INTO dbo.IS_COMPTABILITE_SYNC (CdComptabilite, Systeme, DtSynchro, UserSynchro) VALUES (@id, @sys, @dt, @user) " &
                    "ON CONFLICT (CdComptabilite, Systeme) DO UPDATE SET DtSynchro = EXCLUDED.DtSynchro, UserSynchro = EXCLUDED.UserSynchro",
                    New SqlParameter("@id", IdComptabilite), New SqlParameter("@sys", systeme),
                    New SqlParameter("@dt", dateSynchro), New SqlParameter("@user", auteur))
            End Using
        End Sub

        Public Shared Operator =(a As Comptabilite, b As Comptabilite) As Boolean
            Return Object.Equals(a, b)
        End Operator

        Public Shared Operator <>(a As Comptabilite, b As Comptabilite) As Boolean
            Return Not Object.Equals(a, b)
        End Operator

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim o = TryCast(obj, Comptabilite)
            Return o IsNot Nothing AndAlso o.IdComptabilite = IdComptabilite
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return If(IdComptabilite, "").GetHashCode
        End Function

        Public Overrides Function ToString() As String
            Return Libelle
        End Function

    End Class

    ''' <summary>What a ledger works with, from a given day.</summary>
    Public Class OptionsComptabilite
        Public Property EstComptabiliteMuse As Boolean
        Public Property EstComptabiliteQualiac As Boolean
        Public Property UsesOctagri As Boolean
    End Class

    ''' <summary>A list of ledgers.</summary>
    Public Class ComptabiliteCollection
        Inherits List(Of Comptabilite)

        Public Shared Function NewInstance() As ComptabiliteCollection
            Return New ComptabiliteCollection
        End Function

        ''' <summary>Every ledger, by name.</summary>
        Public Shared Function GetComptabiliteCollection() As ComptabiliteCollection
            Return Read("SELECT * FROM dbo.IS_COMPTABILITE ORDER BY Libelle")
        End Function

        ''' <summary>The ledgers of a group, by name.</summary>
        Public Shared Function Load(groupe As String) As ComptabiliteCollection
            Return Read("SELECT * FROM dbo.IS_COMPTABILITE WHERE Groupe = @g ORDER BY Libelle", New SqlParameter("@g", groupe))
        End Function

        Private Shared Function Read(sql As String, ParamArray parameters As SqlParameter()) As ComptabiliteCollection
            Dim l As New ComptabiliteCollection
            l.AddRange(Lignes(sql, parameters).Select(AddressOf Comptabilite.FromRow))
            Return l
        End Function

    End Class

End Namespace
