Imports GallaTor.Objets.Core
Imports Lordaren.Core.Data
Imports Lordaren.Facturation.Objets.DictionarySpecialized
Imports Lordaren.InterServices.Objets
Imports Lordaren.Octagri
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Un tarif d'une référence d'article : son prix unitaire HT et son imputation, valables entre deux dates.</summary>
    <Table("dbo.FAC_TARIF_ARTICLE", "IdTarifArticle")>
    Public Class TarifArticle
        Inherits EntiteOrganisme

        ''' <summary>Un tarif (un élément comptable) est valable à @date (sa fin vide : sans fin).</summary>
        Friend Const EN_VIGUEUR As String = "DtDebValidite <= @date AND (DtFinValidite IS NULL OR DtFinValidite >= @date)"

        ''' <summary>
        ''' Le tarif d'une référence en vigueur à @date : le dernier commencé de ceux qui y sont valables (un nouveau
        ''' tarif remplace dès son début celui qui court encore, sans fin par exemple).
        ''' </summary>
        Friend Const EN_VIGUEUR_DERNIER As String = EN_VIGUEUR & " AND NOT EXISTS (SELECT 1 FROM dbo.FAC_TARIF_ARTICLE suivant " &
            "WHERE suivant.CdReference = FAC_TARIF_ARTICLE.CdReference AND suivant.DtDebValidite > FAC_TARIF_ARTICLE.DtDebValidite " &
            "AND suivant.DtDebValidite <= @date AND (suivant.DtFinValidite IS NULL OR suivant.DtFinValidite >= @date))"

        Private _IdTarifArticle As Integer
        Private _CodeCategorie As String
        Private _CodeReference As Integer
        Private _Libelle As String
        Private _MontantUnitHT As Decimal
        Private _DateDebutValidite As DateOnly
        Private _DateFinValidite As DateOnly
        Private _Remisable As Boolean
        Private _RythmeFacturation As String
        Private _CodeIdSecteurTva As Integer
        Private _CodeCompteBudgetaire As Integer
        Private _CodeCompteAnalytique As Integer

        <Column("IdTarifArticle")>
        Public Property IdTarifArticle As Integer
            Get
                Return _IdTarifArticle
            End Get
            Set(value As Integer)
                SetValue(_IdTarifArticle, value)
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

        <Column("CdReference")>
        Public Property CodeReference As Integer
            Get
                Return _CodeReference
            End Get
            Set(value As Integer)
                SetValue(_CodeReference, value)
            End Set
        End Property

        <Column("Libelle")>
        Public Property Libelle As String
            Get
                Return _Libelle
            End Get
            Set(value As String)
                SetValue(_Libelle, value)
            End Set
        End Property

        <Column("MontantUnitHT")>
        Public Property MontantUnitHT As Decimal
            Get
                Return _MontantUnitHT
            End Get
            Set(value As Decimal)
                SetValue(_MontantUnitHT, value)
            End Set
        End Property

        <Column("DtDebValidite")>
        Public Property DateDebutValidite As DateOnly
            Get
                Return _DateDebutValidite
            End Get
            Set(value As DateOnly)
                SetValue(_DateDebutValidite, value)
            End Set
        End Property

        ''' <summary>Fin de validité ; une date vide (Nothing) : sans fin.</summary>
        <Column("DtFinValidite")>
        Public Property DateFinValidite As DateOnly
            Get
                Return _DateFinValidite
            End Get
            Set(value As DateOnly)
                SetValue(_DateFinValidite, value)
            End Set
        End Property

        ''' <summary>Vrai si le tarif peut être remisé (remise de prélèvement automatique).</summary>
        <Column("Remisable")>
        Public Property Remisable As Boolean
            Get
                Return _Remisable
            End Get
            Set(value As Boolean)
                SetValue(_Remisable, value)
            End Set
        End Property

        ''' <summary>Le rythme de facturation (RythmeFacturationDictionary), « P » par défaut.</summary>
        <Column("RythmeFacturation")>
        Public Property RythmeFacturation As String
            Get
                Return _RythmeFacturation
            End Get
            Set(value As String)
                SetValue(_RythmeFacturation, value)
            End Set
        End Property

        ''' <summary>Le secteur de TVA ; 0 : non affecté.</summary>
        <Column("CdSecteurTva")>
        Public Property CodeIdSecteurTva As Integer
            Get
                Return _CodeIdSecteurTva
            End Get
            Set(value As Integer)
                SetValue(_CodeIdSecteurTva, value)
                OnPropertyChanged(NameOf(TauxTva))
            End Set
        End Property

        ''' <summary>Le compte budgétaire ; 0 : non affecté.</summary>
        <Column("CdCompteBudgetaire")>
        Public Property CodeCompteBudgetaire As Integer
            Get
                Return _CodeCompteBudgetaire
            End Get
            Set(value As Integer)
                SetValue(_CodeCompteBudgetaire, value)
            End Set
        End Property

        ''' <summary>La section analytique ; 0 : non affectée.</summary>
        <Column("CdCompteAnalytique")>
        Public Property CodeCompteAnalytique As Integer
            Get
                Return _CodeCompteAnalytique
            End Get
            Set(value As Integer)
                SetValue(_CodeCompteAnalytique, value)
            End Set
        End Property

#Region "Objets liés"

        ''' <summary>La comptabilité de l'organisme, où se prennent secteurs de TVA et comptes.</summary>
        Public ReadOnly Property Comptabilite As Comptabilite
            Get
                Return Organisme?.Comptabilite
            End Get
        End Property

        Public ReadOnly Property SecteurTva As SecteurTva
            Get
                Return Lie("SecteurTva", _CodeIdSecteurTva, Function() SecteurTva.GetSecteurTva(_CodeIdSecteurTva))
            End Get
        End Property

        Public ReadOnly Property CompteBudgetaire As CompteBudgetaire
            Get
                Return Lie("CompteBudgetaire", _CodeCompteBudgetaire, Function() CompteBudgetaire.GetCompteBudgetaire(_CodeCompteBudgetaire))
            End Get
        End Property

        Public ReadOnly Property CompteAnalytique As CompteAnalytique
            Get
                Return Lie("CompteAnalytique", _CodeCompteAnalytique, Function() CompteAnalytique.GetCompteAnalytique(_CodeCompteAnalytique))
            End Get
        End Property

        Private ReadOnly Property Reference As ReferenceArticle
            Get
                Return Lie("Reference", _CodeReference, Function() ReferenceArticle.GetReferenceArticle(_CodeReference))
            End Get
        End Property

        ''' <summary>Le taux de TVA du secteur (0,2 pour 20 %) ; 0 sans secteur.</summary>
        Public ReadOnly Property TauxTva As Decimal
            Get
                Return If(SecteurTva?.TauxTva, 0D)
            End Get
        End Property

        Public ReadOnly Property LibelleCompletTva As String
            Get
                Return SecteurTva?.LibelleComplet
            End Get
        End Property

        Public ReadOnly Property NumeroCompteBudgetaire As String
            Get
                Return CompteBudgetaire?.Code
            End Get
        End Property

        Public ReadOnly Property NumeroCompteAnalytique As String
            Get
                Return CompteAnalytique?.Code
            End Get
        End Property

        Public ReadOnly Property RythmeFacturationLibelle As String
            Get
                If _RythmeFacturation Is Nothing Then Return Nothing
                Return Lie("Rythme", _RythmeFacturation,
                           Function()
                               Dim r As RefFacturationDivers = Nothing
                               Return If(RythmeFacturationDictionary.NewInstance.TryGetValue(_RythmeFacturation, r), r.Libelle, _RythmeFacturation)
                           End Function)
            End Get
        End Property

        ''' <summary>L'identifiant complet du tarif : organisme, catégorie, référence et numéro.</summary>
        Public ReadOnly Property IdentifiantTechnique As String
            Get
                Return String.Join("-", CodeOrganisme, _CodeCategorie, _CodeReference, _IdTarifArticle)
            End Get
        End Property

        ''' <summary>La page Octagri de l'article (code externe de la référence) ; Nothing si la référence n'en a pas.</summary>
        Public ReadOnly Property LienHttpOctagri As String
            Get
                Dim code = Reference?.CodeExterne
                Return If(code Is Nothing, Nothing, OctagriWeb.Lien("articles", code))
            End Get
        End Property

#End Region

        ''' <summary>Vrai si un article de commande ou de facture porte le tarif.</summary>
        Public ReadOnly Property EstUtilise As Boolean
            Get
                If _IdTarifArticle = 0 Then Return False
                Using db = NewLordarenDataWorker.NewInstance
                    Return CLng(db.ExecuteScalar(CommandType.Text, "SELECT (SELECT COUNT(*) FROM dbo.FAC_CDE_ARTICLE WHERE CdTarifArticle = @id) + (SELECT COUNT(*) FROM dbo.FAC_ARTICLE WHERE CdTarifArticle = @id)",
                                                 New SqlParameter("@id", _IdTarifArticle))) > 0
                End Using
            End Get
        End Property

        ''' <summary>Vrai si aucun autre tarif de la même référence ne commence après celui-ci.</summary>
        Public ReadOnly Property EstDernierDansCategorie As Boolean
            Get
                Using db = NewLordarenDataWorker.NewInstance
                    Return CLng(db.ExecuteScalar(CommandType.Text, "SELECT COUNT(*) FROM dbo.FAC_TARIF_ARTICLE WHERE CdOrganisme = @org AND CdCategorie = @cat AND CdReference = @ref AND DtDebValidite > @debut",
                                                 New SqlParameter("@org", CodeOrganisme), New SqlParameter("@cat", _CodeCategorie),
                                                 New SqlParameter("@ref", _CodeReference), New SqlParameter("@debut", _DateDebutValidite))) = 0
                End Using
            End Get
        End Property

        ''' <summary>Vrai si l'élément comptable est valable à la date (absent : non).</summary>
        Private Shared Function EstValable(element As ElementComptable, jour As DateOnly) As Boolean
            Return element IsNot Nothing AndAlso element.EstValableLe(jour)
        End Function

        ''' <summary>
        ''' Le même tarif sur la période suivante : il commence le lendemain de la fin de celui-ci et dure un an ;
        ''' les secteur et comptes qui ne valent plus à son début sont retirés (non affectés).
        ''' </summary>
        Friend Function TarifAnneeSuivante() As TarifArticle
            Dim debut = _DateFinValidite.AddDays(1)
            Return New TarifArticle With {
                .CodeOrganisme = CodeOrganisme, .CodeCategorie = _CodeCategorie, .CodeReference = _CodeReference,
                .Libelle = _Libelle, .MontantUnitHT = _MontantUnitHT, .Remisable = _Remisable, .RythmeFacturation = _RythmeFacturation,
                .DateDebutValidite = debut, .DateFinValidite = debut.AddYears(1).AddDays(-1),
                .CodeIdSecteurTva = If(EstValable(SecteurTva, debut), _CodeIdSecteurTva, 0),
                .CodeCompteBudgetaire = If(EstValable(CompteBudgetaire, debut), _CodeCompteBudgetaire, 0),
                .CodeCompteAnalytique = If(EstValable(CompteAnalytique, debut), _CodeCompteAnalytique, 0)}
        End Function

        ''' <summary>Le tarif de la référence en vigueur à la date (le dernier commencé), ou Nothing.</summary>
        Public Shared Function Load(jour As DateOnly, reference As ReferenceArticle) As TarifArticle
            Return Load(jour, reference.CodeOrganisme, reference.CodeCategorie, reference.IdReference)
        End Function

        ''' <summary>Le tarif de la référence (organisme, catégorie, référence) en vigueur à la date, ou Nothing.</summary>
        Public Shared Function Load(jour As DateOnly, codeOrganisme As String, codeCategorie As String, codeReference As Integer) As TarifArticle
            Dim c As New TarifArticleCollection
            c.FillWhere("CdOrganisme = @org AND CdCategorie = @cat AND CdReference = @ref AND " & EN_VIGUEUR_DERNIER,
                        New SqlParameter("@org", codeOrganisme), New SqlParameter("@cat", codeCategorie),
                        New SqlParameter("@ref", codeReference), New SqlParameter("@date", jour))
            Return c.FirstOrDefault
        End Function

        Protected Overrides Sub ValidateRules(errors As List(Of String))
            MyBase.ValidateRules(errors)
            If String.IsNullOrEmpty(_CodeCategorie) OrElse _CodeReference = 0 Then errors.Add("La référence du tarif est obligatoire.")
            If String.IsNullOrWhiteSpace(_Libelle) Then errors.Add("Le libellé du tarif est obligatoire.")
            If String.IsNullOrEmpty(_RythmeFacturation) Then errors.Add("Le rythme de facturation est obligatoire.")
            If _DateDebutValidite = DateOnly.MinValue Then
                errors.Add("La date de début de validité est obligatoire.")
            ElseIf _DateFinValidite <> DateOnly.MinValue AndAlso _DateFinValidite < _DateDebutValidite Then
                errors.Add("La fin de validité précède son début.")
            End If
        End Sub

        ''' <summary>« du 01/01/2025 au 31/12/2025 », ou « à partir du 01/01/2025 » sans fin.</summary>
        Public ReadOnly Property LibelleValidite As String
            Get
                Return If(_DateFinValidite = DateOnly.MinValue, "à partir du " & _DateDebutValidite.ToShortDateString,
                          "du " & _DateDebutValidite.ToShortDateString & " au " & _DateFinValidite.ToShortDateString)
            End Get
        End Property

        Protected Overrides Function CanBeDeleted() As Boolean
            Return Not EstUtilise
        End Function

        Public Overrides Function ToString() As String
            Return _Libelle
        End Function

    End Class

    ''' <summary>Une liste de tarifs d'articles.</summary>
    Public Class TarifArticleCollection
        Inherits BaseEntityCollection(Of TarifArticle)

        ''' <summary>Les tarifs d'une référence, du plus ancien au plus récent.</summary>
        Public Shared Function Load(reference As ReferenceArticle) As TarifArticleCollection
            Dim c As New TarifArticleCollection
            c.FillWhere("CdOrganisme = @org AND CdCategorie = @cat AND CdReference = @ref ORDER BY DtDebValidite, IdTarifArticle",
                        New SqlParameter("@org", reference.CodeOrganisme), New SqlParameter("@cat", reference.CodeCategorie),
                        New SqlParameter("@ref", reference.IdReference))
            Return c
        End Function

        ''' <summary>
        ''' Les tarifs de l'organisme en vigueur à la date (un par référence), par catégorie et référence ; articleCotisation filtre sur
        ''' les références d'articles de cotisation (True), les autres (False), ou non (Null).
        ''' </summary>
        Public Shared Function Load(jour As DateOnly, org As Organisme, articleCotisation As TriState) As TarifArticleCollection
            Dim c As New TarifArticleCollection
            c.FillWhere("CdOrganisme = @org AND " & TarifArticle.EN_VIGUEUR_DERNIER &
                        If(articleCotisation = TriState.Null, "", " AND CdReference IN (SELECT IdReference FROM dbo.FAC_REF_ARTICLE WHERE EstArticleCotisation = @cot)") &
                        " ORDER BY CdCategorie, CdReference, DtDebValidite",
                        New SqlParameter("@org", org.IdOrganisme), New SqlParameter("@date", jour), New SqlParameter("@cot", CShort(articleCotisation)))
            Return c
        End Function

    End Class

End Namespace
