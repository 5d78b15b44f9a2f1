Imports System.ComponentModel
Imports GallaTor.Objets.Core
Imports GallaTor.TimeDateHelpers
Imports Lordaren.Core.Data
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Une référence d'article d'une catégorie : le produit que ses tarifs successifs chiffrent.</summary>
    <Table("dbo.FAC_REF_ARTICLE", "IdReference")>
    Public Class ReferenceArticle
        Inherits EntiteOrganisme

        ''' <summary>
        ''' La reconduction part du tarif en vigueur trois mois avant ce jour (l'écran des tarifs propose la reconduction
        ''' avec le même écart) : en début d'année, celui de l'année écoulée.
        ''' </summary>
        Private Const NB_MOIS_AVANT_RECONDUCTION As Integer = 3

        Private _IdReference As Integer
        Private _CodeCategorie As String
        Private _LibelleReference As String
        Private _TypeSpecial As String
        Private _CodeExterne As String
        Private _EstArticleCotisation As Boolean
        Private _ReferenceFournisseur As String
        Private _CodeOffreService As Integer

        ''' <summary>Le numéro de la référence : saisi à la création, ou donné par la base s'il est laissé à 0.</summary>
        <Column("IdReference")>
        Public Property IdReference As Integer
            Get
                Return _IdReference
            End Get
            Set(value As Integer)
                SetValue(_IdReference, value)
            End Set
        End Property

        <Column("CdCategorie")>
        Public Property CodeCategorie As String
            Get
                Return _CodeCategorie
            End Get
            Set(value As String)
                SetValue(_CodeCategorie, value)
            End Set
        End Property

        Public Property Categorie As CategorieArticle
            Get
                Return If(_CodeCategorie Is Nothing, Nothing, CategorieArticle.GetCategorieArticle(CodeOrganisme, _CodeCategorie))
            End Get
            Set(value As CategorieArticle)
                ' La référence appartient à l'organisme de sa catégorie.
                If value IsNot Nothing Then CodeOrganisme = value.CodeOrganisme
                CodeCategorie = value?.IdCategorie
            End Set
        End Property

        <Column("LibelleReference")>
        Public Property LibelleReference As String
            Get
                Return _LibelleReference
            End Get
            Set(value As String)
                SetValue(_LibelleReference, value)
            End Set
        End Property

        ''' <summary>Le type spécial de la référence (TypeSpecialReferenceArticleDictionary) ; Nothing : aucun.</summary>
        <Column("TypeSpecial")>
        Public Property TypeSpecial As String
            Get
                Return _TypeSpecial
            End Get
            Set(value As String)
                SetValue(_TypeSpecial, If(String.IsNullOrEmpty(value), Nothing, value))
            End Set
        End Property

        ''' <summary>Le code de l'article dans Octagri.</summary>
        <Column("CodeExterne")>
        Public Property CodeExterne As String
            Get
                Return _CodeExterne
            End Get
            Set(value As String)
                SetValue(_CodeExterne, If(String.IsNullOrWhiteSpace(value), Nothing, value))
            End Set
        End Property

        <Column("EstArticleCotisation")>
        Public Property EstArticleCotisation As Boolean
            Get
                Return _EstArticleCotisation
            End Get
            Set(value As Boolean)
                SetValue(_EstArticleCotisation, value)
            End Set
        End Property

        <Column("ReferenceFournisseur")>
        Public Property ReferenceFournisseur As String
            Get
                Return _ReferenceFournisseur
            End Get
            Set(value As String)
                SetValue(_ReferenceFournisseur, value)
            End Set
        End Property

        ''' <summary>L'offre de service de la référence ; 0 : aucune.</summary>
        Public Property CodeOffreService As Integer
            Get
                Return _CodeOffreService
            End Get
            Set(value As Integer)
                SetValue(_CodeOffreService, value)
            End Set
        End Property

        ''' <summary>CodeOffreService tel que la table le garde (NULL : aucune offre).</summary>
        <Column("CdOffreService"), Browsable(False)>
        Public Property CdOffreService As Integer?
            Get
                Return If(_CodeOffreService = 0, Nothing, CType(_CodeOffreService, Integer?))
            End Get
            Set(value As Integer?)
                CodeOffreService = value.GetValueOrDefault
            End Set
        End Property

        Public ReadOnly Property OffreServiceIntitule As String
            Get
                If _CodeOffreService = 0 Then Return Nothing
                Return Lie("OffreService", _CodeOffreService,
                           Function()
                               Using db = NewLordarenDataWorker.NewInstance
                                   Return TryCast(db.ExecuteScalar(CommandType.Text, "SELECT Intitule FROM dbo.FAC_OFFRE_SERVICE WHERE IdOffreService = @id",
                                                                   New SqlParameter("@id", _CodeOffreService)), String)
                               End Using
                           End Function)
            End Get
        End Property

        ''' <summary>
        ''' Vrai si la référence a des tarifs. (Une référence est utilisée par les articles des commandes et des
        ''' factures au travers de ses tarifs ; c'est d'avoir des tarifs qui la rend utilisée ici.)
        ''' </summary>
        Public ReadOnly Property EstUtilise As Boolean
            Get
                Return CompterTarifs(False) > 0
            End Get
        End Property

        ''' <summary>Vrai si la référence a un tarif actif : non terminé à ce jour (en cours ou à venir).</summary>
        Public ReadOnly Property PossedeTarifActif As Boolean
            Get
                Return CompterTarifs(True) > 0
            End Get
        End Property

        Private Function CompterTarifs(actifsSeulement As Boolean) As Long
            If DataState = DataState.Added Then Return 0
            Using db = NewLordarenDataWorker.NewInstance
                Return CLng(db.ExecuteScalar(CommandType.Text, "SELECT COUNT(*) FROM dbo.FAC_TARIF_ARTICLE WHERE CdReference = @ref" &
                                             If(actifsSeulement, " AND (DtFinValidite IS NULL OR DtFinValidite >= @jour)", ""),
                                             New SqlParameter("@ref", _IdReference), New SqlParameter("@jour", DateOnlyHelper.Now)))
            End Using
        End Function

        ''' <summary>
        ''' Reconduit sur l'année suivante le tarif en vigueur il y a trois mois, s'il est le dernier de la référence et
        ''' a une fin : le nouveau tarif commence le lendemain de cette fin et dure un an. Faux si rien n'est reconduit.
        ''' </summary>
        Public Function ReconduireTarifAnneeSuivante() As Boolean
            Dim t = TarifArticle.Load(DateOnlyHelper.Now.AddMonths(-NB_MOIS_AVANT_RECONDUCTION), Me)
            If t Is Nothing OrElse Not t.EstDernierDansCategorie OrElse t.DateFinValidite = DateOnly.MinValue Then Return False
            Return t.TarifAnneeSuivante().SaveToDatabase()
        End Function

        ''' <summary>La référence de ce numéro, ou Nothing.</summary>
        Public Shared Function GetReferenceArticle(idReference As Integer) As ReferenceArticle
            Dim c As New ReferenceArticleCollection
            c.FillWhere("IdReference = @id", New SqlParameter("@id", idReference))
            Return c.FirstOrDefault
        End Function

        Protected Overrides Sub ValidateRules(errors As List(Of String))
            MyBase.ValidateRules(errors)
            If String.IsNullOrEmpty(_CodeCategorie) Then errors.Add("La catégorie est obligatoire.")
            If _IdReference < 0 Then
                errors.Add("Le numéro de la référence doit être positif.")
            ElseIf DataState = DataState.Added AndAlso _IdReference <> 0 AndAlso GetReferenceArticle(_IdReference) IsNot Nothing Then
                errors.Add("La référence " & _IdReference & " existe déjà.")
            End If
            If String.IsNullOrWhiteSpace(_LibelleReference) Then errors.Add("Le libellé de la référence est obligatoire.")
        End Sub

        Protected Overrides Function CanBeDeleted() As Boolean
            Return Not EstUtilise
        End Function

        Public Overrides Function ToString() As String
            Return _LibelleReference
        End Function

    End Class

    ''' <summary>Les références d'une catégorie d'articles.</summary>
    Public Class ReferenceArticleCollection
        Inherits BaseEntityCollection(Of ReferenceArticle)

        Public Shared Function Load(categorie As CategorieArticle) As ReferenceArticleCollection
            Dim c As New ReferenceArticleCollection
            c.FillWhere("CdOrganisme = @org AND CdCategorie = @cat ORDER BY IdReference",
                        New SqlParameter("@org", categorie.CodeOrganisme), New SqlParameter("@cat", categorie.IdCategorie))
            Return c
        End Function

    End Class

End Namespace
