Imports GallaTor.Objets.Core
Imports Lordaren.Core.Data
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Une catégorie de prestations d'un organisme, identifiée par un code saisi.</summary>
    <Table("dbo.FAC_CATEGORIE_PRESTATION", "CdOrganisme, IdCategorie")>
    Public Class CategoriePrestation
        Inherits CategorieOrganisme

        Private _EstTypeSpecial As Boolean
        Private _PrefixeCategorieOctagri As String

        ''' <summary>Catégorie spéciale (le code réservé [ALL] : toutes catégories).</summary>
        <Column("EstTypeSpecial")>
        Public Property EstTypeSpecial As Boolean
            Get
                Return _EstTypeSpecial
            End Get
            Set(value As Boolean)
                SetValue(_EstTypeSpecial, value)
            End Set
        End Property

        <Column("PrefixeCategorieOctagri")>
        Public Property PrefixeCategorieOctagri As String
            Get
                Return _PrefixeCategorieOctagri
            End Get
            Set(value As String)
                SetValue(_PrefixeCategorieOctagri, value)
            End Set
        End Property

        ''' <summary>Vrai si la catégorie porte des prestations.</summary>
        Public ReadOnly Property EstUtilise As Boolean
            Get
                If DataState = DataState.Added Then Return False
                Using db = NewLordarenDataWorker.NewInstance
                    Return CLng(db.ExecuteScalar(CommandType.Text, "SELECT COUNT(*) FROM dbo.FAC_PRESTATIONS WHERE CdOrganisme = @org AND CdCategorie = @cat",
                                                 New SqlParameter("@org", CodeOrganisme), New SqlParameter("@cat", IdCategorie))) > 0
                End Using
            End Get
        End Property

        ''' <summary>La catégorie de ce code dans l'organisme, ou Nothing.</summary>
        Public Shared Function GetCategoriePrestation(org As Organisme, idCategorie As String) As CategoriePrestation
            Dim c As New CategoriePrestationCollection
            c.FillWhere("CdOrganisme = @org AND IdCategorie = @cat", New SqlParameter("@org", org.IdOrganisme), New SqlParameter("@cat", idCategorie))
            Return c.FirstOrDefault
        End Function

        Protected Overrides Function CanBeDeleted() As Boolean
            Return Not EstUtilise
        End Function

    End Class

    ''' <summary>Les catégories de prestations d'un organisme.</summary>
    Public Class CategoriePrestationCollection
        Inherits BaseEntityCollection(Of CategoriePrestation)

        Public Shared Function NewInstance() As CategoriePrestationCollection
            Return New CategoriePrestationCollection
        End Function

        ''' <summary>Les catégories de l'organisme, les spéciales comprises ou non.</summary>
        Public Shared Function Load(org As Organisme, avecSpeciales As Boolean) As CategoriePrestationCollection
            Dim c As New CategoriePrestationCollection
            c.FillWhere("CdOrganisme = @org" & If(avecSpeciales, "", " AND EstTypeSpecial = 0") & " ORDER BY IdCategorie", New SqlParameter("@org", org.IdOrganisme))
            Return c
        End Function

    End Class

End Namespace
