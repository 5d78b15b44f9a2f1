Imports GallaTor.Objets.References
Imports GallaTor.UI.Core
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets.ModeleCommande

    ''' <summary>
    ''' Un bon de commande : ce qu'une prestation offre à commander une année, en groupes d'articles, avec les
    ''' règles de saisie de la commande (types de facture permis, période, fabricant…). Il se déduit de la prestation
    ''' et des tarifs : ses articles sont les références de la catégorie d'articles de même code que la catégorie de
    ''' la prestation, qui ont un tarif en vigueur pendant l'année.
    ''' </summary>
    Public Class BonCommande

        ''' <summary>Le groupe d'une prestation de contrôle laitier : ses commandes portent un mois et un secteur.</summary>
        Public Const GroupeControleLaitier As String = "CL"

        Friend Sub New(prestation As Prestation, annee As Annee)
            Me.Prestation = prestation
            Me.Annee = annee
            Dim debut = DateOnly.FromDateTime(annee.PremierJour)
            Dim fin = debut.AddYears(1).AddDays(-1)
            Dim debutPrest = DateOnly.FromDateTime(prestation.DateDebutValidite)
            MinDate = If(debutPrest > debut, debutPrest, debut)
            MaxDate = fin
            If prestation.DateFinValidite <> Date.MinValue AndAlso DateOnly.FromDateTime(prestation.DateFinValidite) < fin Then MaxDate = DateOnly.FromDateTime(prestation.DateFinValidite)
            Dim cl = prestation.Groupe = GroupeControleLaitier
            TypePeriode = If(cl, TypePeriodeFacturation.Saisie, TypePeriodeFacturation.Aucune)
            AvecSecteurCL = cl
            ChargerArticles()
        End Sub

        Public ReadOnly Property Prestation As Prestation
        Public ReadOnly Property Annee As Annee
        ''' <summary>Le premier et le dernier jour où une commande peut être faite sur le bon.</summary>
        Public ReadOnly Property MinDate As DateOnly
        Public ReadOnly Property MaxDate As DateOnly
        Public ReadOnly Property TypePeriode As TypePeriodeFacturation
        Public ReadOnly Property AvecSecteurCL As Boolean

        ''' <summary>Le modèle du bon : le même pour toutes les années d'une prestation ("CARAE.P1").</summary>
        Public ReadOnly Property UniqueId As String
            Get
                Return Prestation.CodeOrganisme & "." & Prestation.CodePrestation
            End Get
        End Property

        ''' <summary>Le bon lui-même : le modèle d'une année ("CARAE.P1.2024").</summary>
        Public ReadOnly Property OrganismeUniqueId As String
            Get
                Return UniqueId & "." & Annee.Notation4Chiffres
            End Get
        End Property

        Public ReadOnly Property Titre As String
            Get
                Return Prestation.LibellePrestation & " " & Annee.Notation4Chiffres
            End Get
        End Property

        ''' <summary>Les types de facture permis, un caractère chacun (FATYFA).</summary>
        Public ReadOnly Property AllowedTypeFacture As String
            Get
                Return "FRPO"
            End Get
        End Property

        ''' <summary>Le type de facture d'une nouvelle commande : O (Octagri) si la comptabilité de l'organisme utilise Octagri cette année-là, F sinon.</summary>
        Public ReadOnly Property TypeFactureDefaut As String
            Get
                Return If(Prestation.Organisme.GetOptions(Annee.PremierJour).UsesOctagri, "O", "F")
            End Get
        End Property

        ''' <summary>Les groupes d'articles, par rang.</summary>
        Public ReadOnly Property Groupes As New SortedDictionary(Of Integer, BonGroupeArticle)

        Private ReadOnly Property TousArticles As IEnumerable(Of BonArticle)
            Get
                Return Groupes.Values.SelectMany(Function(g) g.Articles.Values)
            End Get
        End Property

        ''' <summary>Des articles se commandent chez un fabricant (boucles, carnets) : la commande porte un fabricant.</summary>
        Public ReadOnly Property AvecFabricant As Boolean
            Get
                Return TousArticles.Any(Function(a) a.EstFabrique)
            End Get
        End Property

        Public ReadOnly Property AvecDateRealisation As Boolean
            Get
                Return Not AvecFabricant
            End Get
        End Property

        Public ReadOnly Property AvecRemiseExceptionnelle As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>Le bon n'a aucun article à commander.</summary>
        Public ReadOnly Property EstVide As Boolean
            Get
                Return Not TousArticles.Any
            End Get
        End Property

        ''' <summary>Un article a changé de lui-même (frais de port) : son affichage est à refaire.</summary>
        Public Event RequireArticleMaj As EventHandler(Of CdeArticleEventArgs)
        ''' <summary>La commande a changé au-delà de ses articles : tout l'affichage est à refaire.</summary>
        Public Event RequireGlobalMaj As EventHandler

        ''' <summary>Un groupe par type d'article : les articles fabriqués, les autres ; les frais de port avec les fabriqués.</summary>
        Private Sub ChargerArticles()
            Dim refs As New ReferenceArticleCollection
            refs.FillWhere("CdOrganisme = @org AND CdCategorie = @cat AND EXISTS (SELECT 1 FROM dbo.FAC_TARIF_ARTICLE t WHERE t.CdReference = FAC_REF_ARTICLE.IdReference " &
                           "AND t.DtDebValidite <= @fin AND (t.DtFinValidite IS NULL OR t.DtFinValidite >= @debut)) ORDER BY IdReference",
                           New SqlParameter("@org", Prestation.CodeOrganisme), New SqlParameter("@cat", Prestation.CodeCategorie),
                           New SqlParameter("@debut", MinDate), New SqlParameter("@fin", MaxDate))
            Dim fabriques = refs.Where(Function(r) BonArticle.TypesFabriques.Contains(r.TypeSpecial)).ToList
            Dim autres = refs.Except(fabriques).Where(Function(r) r.TypeSpecial <> BonArticle.TypeFraisPort).ToList
            Dim port = refs.Where(Function(r) r.TypeSpecial = BonArticle.TypeFraisPort).ToList
            Dim libelle = Objets.CategorieArticle.GetCategorieArticle(Prestation.CodeOrganisme, Prestation.CodeCategorie)?.LibelleCategorie
            AjouterGroupe(If(libelle, Prestation.LibellePrestation), autres, True, False)
            If fabriques.Count > 0 Then
                AjouterGroupe("Articles fabriqués", fabriques.Concat(port), True, True)
            Else
                AjouterGroupe("Frais", port, True, False)
            End If
        End Sub

        Private Sub AjouterGroupe(titre As String, refs As IEnumerable(Of ReferenceArticle), avecTotalPrix As Boolean, avecTotalArticles As Boolean)
            If Not refs.Any Then Return
            Dim g As New BonGroupeArticle(Groupes.Count + 1, titre, avecTotalPrix, avecTotalArticles)
            For Each r In refs
                g.Ajouter(r)
            Next
            Groupes.Add(g.Rang, g)
        End Sub

        ''' <summary>
        ''' Les règles du bon sur une commande : la date de valeur dans ses dates, un mois pour un bon à période, un
        ''' fabricant dès qu'un article fabriqué est commandé. Dit à l'utilisateur ce qui manque.
        ''' </summary>
        Public Function ValidateCommande(cde As Commande) As Boolean
            Dim erreurs As New List(Of String)
            If cde.DateValeur < MinDate OrElse cde.DateValeur > MaxDate Then erreurs.Add("La date de valeur doit être comprise entre le " & MinDate.ToShortDateString & " et le " & MaxDate.ToShortDateString & ".")
            If TypePeriode = TypePeriodeFacturation.Saisie AndAlso String.IsNullOrEmpty(cde.MoisCL) Then erreurs.Add("Le mois de la commande est obligatoire.")
            If String.IsNullOrEmpty(cde.CodeFabricant) AndAlso cde.Articles.ActiveItems.Any(Function(a) a.NombreElement <> 0 AndAlso Article(a)?.EstFabrique) Then
                erreurs.Add("Le fabricant est obligatoire pour commander des articles fabriqués.")
            End If
            If erreurs.Count = 0 Then Return True
            UserMessage.MessageWarning("Commande non valide", String.Join(Environment.NewLine, erreurs))
            Return False
        End Function

        ''' <summary>L'article du bon d'une ligne de commande, ou Nothing.</summary>
        Private Function Article(ligne As CdeArticle) As BonArticle
            Dim g As BonGroupeArticle = Nothing
            Dim a As BonArticle = Nothing
            If Groupes.TryGetValue(ligne.RangGroupe, g) AndAlso g.Articles.TryGetValue(ligne.RangArticle, a) Then Return a
            Return Nothing
        End Function

        ''' <summary>
        ''' Tient à jour ce que le bon calcule : les frais de port, un envoi dès qu'un article fabriqué est commandé (même
        ''' supprimés faute de quantité à un enregistrement refusé), aucun sinon ; dès lors aussi le fabricant d'une commande
        ''' qui n'en a pas, le premier des fabricants (CDFABR).
        ''' </summary>
        Public Sub MajArticleSpecifique(cde As Commande)
            Dim lignes = cde.Articles.ToList
            Dim envoi = lignes.Any(Function(l) l.NombreElement <> 0 AndAlso Article(l)?.EstFabrique)
            For Each l In lignes.Where(Function(x) Article(x)?.TypeSpecial = BonArticle.TypeFraisPort)
                Dim n = If(envoi, 1D, 0D)
                If l.NombreElement <> n Then
                    l.NombreElement = n
                    cde.RecalculTotaux()
                    RaiseEvent RequireArticleMaj(Me, New CdeArticleEventArgs(l))
                End If
            Next
            If envoi AndAlso String.IsNullOrEmpty(cde.CodeFabricant) Then
                cde.CodeFabricant = RefFacturationDiversCollection.Load("CDFABR").FirstOrDefault?.Code
                RaiseEvent RequireGlobalMaj(Me, EventArgs.Empty)
            End If
        End Sub

        Public Overrides Function ToString() As String
            Return Titre
        End Function

    End Class

    ''' <summary>Un article de commande dont l'affichage est à refaire.</summary>
    Public Class CdeArticleEventArgs
        Inherits EventArgs

        Public Sub New(article As CdeArticle)
            Me.Article = article
        End Sub

        Public ReadOnly Property Article As CdeArticle

    End Class

    ''' <summary>Un groupe d'articles d'un bon de commande, avec ses sous-totaux.</summary>
    Public Class BonGroupeArticle

        Friend Sub New(rang As Integer, titre As String, avecTotalPrix As Boolean, avecTotalArticles As Boolean)
            Me.Rang = rang
            Me.Titre = titre
            Me.AvecTotalPrix = avecTotalPrix
            Me.AvecTotalArticles = avecTotalArticles
        End Sub

        Public ReadOnly Property Rang As Integer
        Public ReadOnly Property Titre As String
        Public ReadOnly Property AvecTotalPrix As Boolean
        Public ReadOnly Property AvecTotalArticles As Boolean
        ''' <summary>Les articles du groupe, par rang.</summary>
        Public ReadOnly Property Articles As New SortedDictionary(Of Integer, BonArticle)

        Public ReadOnly Property NombreArticlesAvecDetail As Integer
            Get
                Return Enumerable.Count(Articles.Values, Function(a) a.AvecDetail)
            End Get
        End Property

        Friend Sub Ajouter(reference As ReferenceArticle)
            Dim a As New BonArticle(Me, Articles.Count + 1, reference)
            Articles.Add(a.Rang, a)
        End Sub

    End Class

    ''' <summary>Un article d'un bon de commande : une référence d'une catégorie d'articles.</summary>
    Public Class BonArticle

        ''' <summary>Les types spéciaux (FATYRA) des articles commandés chez un fabricant.</summary>
        Friend Shared ReadOnly TypesFabriques As String() = {Commande.TypeSpecialCarnet, Commande.TypeSpecialFeuillet, Commande.TypeSpecialBoucleR97OC}
        ''' <summary>Le type spécial des frais de port, que le bon calcule.</summary>
        Friend Const TypeFraisPort As String = "FDP"

        Friend Sub New(groupe As BonGroupeArticle, rang As Integer, reference As ReferenceArticle)
            Me.Rang = rang
            RangGroupe = groupe.Rang
            CodeCategorieArticle = reference.CodeCategorie
            CodeReferenceArticle = reference.IdReference
            Libelle = reference.LibelleReference
            TypeSpecial = reference.TypeSpecial
        End Sub

        Public ReadOnly Property Rang As Integer
        Public ReadOnly Property RangGroupe As Integer
        Public ReadOnly Property CodeCategorieArticle As String
        Public ReadOnly Property CodeReferenceArticle As Integer
        Public ReadOnly Property Libelle As String
        Public ReadOnly Property TypeSpecial As String

        Public ReadOnly Property RangControleSuffix As String
            Get
                Return CdeArticle.BonArticleSuffix(RangGroupe, Rang)
            End Get
        End Property

        Public ReadOnly Property EstFabrique As Boolean
            Get
                Return TypesFabriques.Contains(TypeSpecial)
            End Get
        End Property

        ''' <summary>Les boucles portent des observations (leurs numéros).</summary>
        Public ReadOnly Property AvecDetail As Boolean
            Get
                Return TypeSpecial = Commande.TypeSpecialBoucleR97OC
            End Get
        End Property

        ''' <summary>Les frais de port se calculent : leur quantité ne se saisit pas.</summary>
        Public ReadOnly Property [ReadOnly] As Boolean
            Get
                Return TypeSpecial = TypeFraisPort
            End Get
        End Property

    End Class

    ''' <summary>Une liste de bons de commande.</summary>
    Public Class BonCommandeCollection
        Inherits ComponentModel.BindingList(Of BonCommande)

        Public Shared Function NewInstance() As BonCommandeCollection
            Return New BonCommandeCollection
        End Function

    End Class

    ''' <summary>Le catalogue des bons de commande, déduits des prestations et des tarifs.</summary>
    Public Class CatalogueBonCommande

        Public Shared Function NewInstance() As CatalogueBonCommande
            Return New CatalogueBonCommande
        End Function

        ''' <summary>Les bons d'une prestation, un par année de sa validité (jusqu'à l'année prochaine), qui ont des articles.</summary>
        Public Function GetBons(prestation As Prestation) As BonCommandeCollection
            Dim c As New BonCommandeCollection
            If prestation Is Nothing Then Return c
            Dim fin = If(prestation.DateFinValidite = Date.MinValue, Date.Today.Year + 1, prestation.DateFinValidite.Year)
            For Each an In Annee.GetAnnees(prestation.DateDebutValidite.Year, fin)
                Ajouter(c, prestation, an)
            Next
            Return c
        End Function

        ''' <summary>Les bons d'une année des prestations d'une catégorie valables cette année-là, qui ont des articles.</summary>
        Public Function GetBons(categorie As CategoriePrestation, annee As Annee) As BonCommandeCollection
            Dim c As New BonCommandeCollection
            If categorie Is Nothing OrElse annee Is Nothing Then Return c
            Dim premier = annee.PremierJour
            Dim dernier = premier.AddYears(1).AddDays(-1)
            For Each p In PrestationCollection.Load(categorie)
                If p.DateDebutValidite <= dernier AndAlso (p.DateFinValidite = Date.MinValue OrElse p.DateFinValidite >= premier) Then Ajouter(c, p, annee)
            Next
            Return c
        End Function

        ''' <summary>Le bon d'une prestation pour une année, de ce modèle (le bon de l'année quel que soit le modèle s'il n'y en a pas), ou Nothing.</summary>
        Public Function GetBon(prestation As Prestation, annee As Annee, uniqueId As String) As BonCommande
            Dim bons = GetBons(prestation).Where(Function(b) b.Annee = annee).ToList
            Return If(bons.FirstOrDefault(Function(b) b.UniqueId = uniqueId), bons.FirstOrDefault)
        End Function

        Private Shared Sub Ajouter(c As BonCommandeCollection, prestation As Prestation, annee As Annee)
            Dim b As New PublipostageBonCommande(prestation, annee)
            If Not b.EstVide Then c.Add(b)
        End Sub

    End Class

End Namespace
