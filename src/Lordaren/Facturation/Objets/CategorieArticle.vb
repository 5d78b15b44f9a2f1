Imports GallaTor.Objets.Core
Imports GallaTor.TimeDateHelpers
Imports Lordaren.Core.Data
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Une catégorie d'articles d'un organisme, identifiée par un code saisi ; ses références portent les tarifs.</summary>
    <Table("dbo.FAC_CATEGORIE_ARTICLE", "CdOrganisme, IdCategorie")>
    Public Class CategorieArticle
        Inherits CategorieOrganisme

        ''' <summary>La catégorie « toutes les catégories » des listes de choix (elle n'est pas enregistrée).</summary>
        Public Shared ReadOnly Property AllCategorieArticle As New CategorieArticle With {.IdCategorie = "[ALL]", .LibelleCategorie = "Toutes les catégories"}

        ''' <summary>
        ''' Vrai si la catégorie porte des références. (Une catégorie est utilisée par les articles des commandes
        ''' et des factures au travers de ses références ; c'est d'avoir des références qui la rend utilisée ici.)
        ''' </summary>
        Public ReadOnly Property EstUtilise As Boolean
            Get
                If DataState = DataState.Added Then Return False
                Return Compter("SELECT COUNT(*) FROM dbo.FAC_REF_ARTICLE WHERE CdOrganisme = @org AND CdCategorie = @cat") > 0
            End Get
        End Property

        ''' <summary>Vrai si l'une des références de la catégorie a un tarif actif (non terminé à ce jour).</summary>
        Public ReadOnly Property PossedeReferenceActive As Boolean
            Get
                If DataState = DataState.Added Then Return False
                Return Compter("SELECT COUNT(*) FROM dbo.FAC_TARIF_ARTICLE WHERE CdOrganisme = @org AND CdCategorie = @cat AND (DtFinValidite IS NULL OR DtFinValidite >= @jour)") > 0
            End Get
        End Property

        Private Function Compter(sql As String) As Long
            Using db = NewLordarenDataWorker.NewInstance
                Return CLng(db.ExecuteScalar(CommandType.Text, sql, New SqlParameter("@org", CodeOrganisme), New SqlParameter("@cat", IdCategorie),
                                             New SqlParameter("@jour", DateOnlyHelper.Now)))
            End Using
        End Function

        ''' <summary>La catégorie de ce code dans l'organisme, ou Nothing.</summary>
        Public Shared Function GetCategorieArticle(codeOrganisme As String, idCategorie As String) As CategorieArticle
            Dim c As New CategorieArticleCollection
            c.FillWhere("CdOrganisme = @org AND IdCategorie = @cat", New SqlParameter("@org", codeOrganisme), New SqlParameter("@cat", idCategorie))
            Return c.FirstOrDefault
        End Function

        Protected Overrides Sub ValidateRules(errors As List(Of String))
            MyBase.ValidateRules(errors)
            If DataState = DataState.Added AndAlso Not String.IsNullOrWhiteSpace(IdCategorie) AndAlso GetCategorieArticle(CodeOrganisme, IdCategorie) IsNot Nothing Then
                errors.Add("La catégorie " & IdCategorie & " existe déjà pour cet organisme.")
            End If
        End Sub

        Protected Overrides Function CanBeDeleted() As Boolean
            Return Not EstUtilise
        End Function

    End Class

    ''' <summary>Les catégories d'articles d'un organisme.</summary>
    Public Class CategorieArticleCollection
        Inherits BaseEntityCollection(Of CategorieArticle)

        Public Shared Function Load(org As Organisme) As CategorieArticleCollection
            Dim c As New CategorieArticleCollection
            c.FillWhere("CdOrganisme = @org ORDER BY IdCategorie", New SqlParameter("@org", org.IdOrganisme))
            Return c
        End Function

    End Class

End Namespace
