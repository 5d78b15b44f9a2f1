Imports GallaTor.Objets.Core
Imports Lordaren.Core.Data
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Une offre de service d'un organisme, à laquelle des références d'articles se rattachent.</summary>
    <Table("dbo.FAC_OFFRE_SERVICE", "IdOffreService")>
    Public Class OffreService
        Inherits EntiteOrganisme

        ''' <summary>
        ''' The offer's identifier. While it is 0, EstUtilise answers False without querying, since
        ''' no article reference can point at an offer that has no row yet.
        ''' </summary>
        Private _IdOffreService As Integer
        ''' <summary>
        ''' TypeContrat and Intitule are both required by ValidateRules. Detail has no rule and may
        ''' stay empty.
        ''' </summary>
        Private _TypeContrat As String
        Private _Intitule As String
        Private _Detail As String

        <Column("IdOffreService")>
        Public Property IdOffreService As Integer
            Get
                Return _IdOffreService
            End Get
            Set(value As Integer)
                SetValue(_IdOffreService, value)
            End Set
        End Property

        <Column("TypeContrat")>
        Public Property TypeContrat As String
            Get
                Return _TypeContrat
            End Get
            Set(value As String)
                SetValue(_TypeContrat, value)
            End Set
        End Property

        <Column("Intitule")>
        Public Property Intitule As String
            Get
                Return _Intitule
            End Get
            Set(value As String)
                SetValue(_Intitule, value)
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

        ''' <summary>Vrai si une référence d'article est rattachée à l'offre.</summary>
        Public ReadOnly Property EstUtilise As Boolean
            Get
                ' An offer with identifier 0 has no row yet, so this skips the database
                ' round-trip.
                If _IdOffreService = 0 Then Return False
                ' A new data worker is opened on every read. Nothing is cached, so each call to
                ' EstUtilise, including each one made through CanBeDeleted, queries again.
                Using db = NewLordarenDataWorker.NewInstance
                    ' Counts the article references whose CdOffreService holds this identifier.
                    ' Any count above zero means the offer is in use; for example, two references
                    ' give 2 > 0, so the result is True.
                    Return CLng(db.ExecuteScalar(CommandType.Text, "SELECT COUNT(*) FROM dbo.FAC_REF_ARTICLE WHERE CdOffreService = @id", New SqlParameter("@id", _IdOffreService))) > 0
                End Using
            End Get
        End Property

        Protected Overrides Sub ValidateRules(errors As List(Of String))
            ' The base rules run first, so their messages come before this class's messages.
            MyBase.ValidateRules(errors)
            ' IsNullOrWhiteSpace also rejects a value made only of spaces.
            If String.IsNullOrWhiteSpace(_TypeContrat) Then errors.Add("Le type de contrat est obligatoire.")
            If String.IsNullOrWhiteSpace(_Intitule) Then errors.Add("L'intitulé est obligatoire.")
        End Sub

        Protected Overrides Function CanBeDeleted() As Boolean
            ' Deletion is refused while any article reference still points at the offer.
            Return Not EstUtilise
        End Function

    End Class

    ''' <summary>Les offres de service d'un organisme.</summary>
    Public Class OffreServiceCollection
        Inherits BaseEntityCollection(Of OffreService)

        Public Shared Function Load(org As Organisme) As OffreServiceCollection
            Dim c As New OffreServiceCollection
            ' The offers are sorted by Intitule. Reading org.IdOrganisme on a Nothing org throws
            ' before any query runs.
            c.FillWhere("CdOrganisme = @org ORDER BY Intitule", New SqlParameter("@org", org.IdOrganisme))
            Return c
        End Function

    End Class

End Namespace
