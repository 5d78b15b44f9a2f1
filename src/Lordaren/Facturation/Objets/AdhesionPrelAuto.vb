Imports System.ComponentModel
Imports GallaTor.Objets.Core
Imports GallaTor.TimeDateHelpers
Imports GallaTor.UI.Core
Imports Lordaren.Core.Entities
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>
    ''' Une autorisation de prélèvement automatique (mandat) d'un tiers pour une catégorie de prestations
    ''' d'un organisme, valable du début à la fin d'autorisation (sans fin : pas de date), avec le compte
    ''' à prélever (RIB, IBAN calculé du RIB, BIC).
    ''' </summary>
    <Table("dbo.FAC_ADH_PREL_AUTO", "IdAdhesion")>
    Public Class AdhesionPrelAuto
        Inherits EntiteOrganisme

        Private _IdAdhesion As Integer
        Private _CodeCategoriePrestation As String
        Private _TypeTiers As TypeTiersEnum
        Private _NumTiers As String
        Private _NumDetenteur As String
        Private _DateDebutAutorisation As DateOnly
        Private _DateFinAutorisation As DateOnly
        Private _CodeBanque As String
        Private _CodeGuichet As String
        Private _NumCompte As String
        Private _CleRib As String
        Private _NomBanque As String
        Private _Iban As String
        Private _Bic As String
        Private _Observations As String
        ''' <summary>
        ''' IsModele has no Column attribute, unlike the stored columns. It only marks the template
        ''' of a grouped entry.
        ''' </summary>
        Private _IsModele As Boolean
        ''' <summary>
        ''' This flag is true only while Fill runs. SetRib reads it so that a row read from the
        ''' database keeps its stored IBAN instead of recomputing it.
        ''' </summary>
        Private _Filling As Boolean
        ''' <summary>
        ''' Cache of the category, loaded lazily from _CodeCategoriePrestation. Setting the code
        ''' clears it.
        ''' </summary>
        Private _CategoriePrestation As CategoriePrestation

#Region "Construction"

        Public Sub New()
        End Sub

        Public Sub New(org As Organisme)
            Organisme = org
        End Sub

        ''' <summary>
        ''' Me.New sets the organism first, then the CategoriePrestation setter overwrites
        ''' CodeOrganisme with the category's organism. The tiers is set last.
        ''' </summary>
        Public Sub New(org As Organisme, cat As CategoriePrestation, numeroTiers As IdentifiantTiers)
            Me.New(org)
            CategoriePrestation = cat
            Me.NumeroTiers = numeroTiers
        End Sub

        ''' <summary>Une nouvelle autorisation de la catégorie, qui reprend les données du modèle.</summary>
        Public Sub New(modele As AdhesionPrelAuto, cat As CategoriePrestation)
            ' The organism and tiers come from the model. SetDataFromModele then copies the
            ' account, dates and observations and assigns the same tiers again.
            Me.New(modele.Organisme, cat, modele.NumeroTiers)
            SetDataFromModele(modele)
        End Sub

        ''' <summary>
        ''' Shadows the base Copy only to return the typed instance.
        ''' </summary>
        Public Shadows Function Copy() As AdhesionPrelAuto
            Return DirectCast(MyBase.Copy(), AdhesionPrelAuto)
        End Function

#End Region

#Region "Colonnes"

        <Column("IdAdhesion")>
        Public Property IdAdhesion As Integer
            Get
                Return _IdAdhesion
            End Get
            Set(value As Integer)
                SetValue(_IdAdhesion, value)
            End Set
        End Property

        <Column("CdCategoriePrestation")>
        Public Property CodeCategoriePrestation As String
            Get
                Return _CodeCategoriePrestation
            End Get
            Set(value As String)
                ' The cached category must be cleared first, so the next read reloads it from the
                ' new code. Otherwise it would keep the old category.
                _CategoriePrestation = Nothing
                SetValue(_CodeCategoriePrestation, value)
                OnPropertyChanged(NameOf(LibelleCategoriePrestation))
            End Set
        End Property

        <Column("TypeTiers"), Browsable(False)>
        Public Property TypeTiers As TypeTiersEnum
            Get
                Return _TypeTiers
            End Get
            Set(value As TypeTiersEnum)
                SetValue(_TypeTiers, value)
            End Set
        End Property

        <Column("NumTiers"), Browsable(False)>
        Public Property NumTiers As String
            Get
                Return _NumTiers
            End Get
            Set(value As String)
                SetValue(_NumTiers, value)
            End Set
        End Property

        <Column("NumDetenteur"), Browsable(False)>
        Public Property NumDetenteur As String
            Get
                Return _NumDetenteur
            End Get
            Set(value As String)
                ' NumeroDetenteur is derived from this field, so bound displays are told it
                ' changed too.
                SetValue(_NumDetenteur, value)
                OnPropertyChanged(NameOf(NumeroDetenteur))
            End Set
        End Property

        <Column("DtDebutAutorisation")>
        Public Property DateDebutAutorisation As DateOnly
            Get
                Return _DateDebutAutorisation
            End Get
            Set(value As DateOnly)
                SetValue(_DateDebutAutorisation, value)
            End Set
        End Property

        ''' <summary>La fin d'autorisation ; DateOnly.MinValue (Nothing) : sans fin.</summary>
        <Column("DtFinAutorisation")>
        Public Property DateFinAutorisation As DateOnly
            Get
                Return _DateFinAutorisation
            End Get
            Set(value As DateOnly)
                SetValue(_DateFinAutorisation, value)
            End Set
        End Property

        <Column("CodeBanque")>
        Public Property CodeBanque As String
            Get
                Return _CodeBanque
            End Get
            Set(value As String)
                ' Goes through SetRib, which trims and upper-cases the value, refreshes RibComplet
                ' and recomputes the IBAN, except while filling from a row.
                SetRib(_CodeBanque, value)
            End Set
        End Property

        <Column("CodeGuichet")>
        Public Property CodeGuichet As String
            Get
                Return _CodeGuichet
            End Get
            Set(value As String)
                SetRib(_CodeGuichet, value)
            End Set
        End Property

        <Column("NumCompte")>
        Public Property NumCompte As String
            Get
                Return _NumCompte
            End Get
            Set(value As String)
                SetRib(_NumCompte, value)
            End Set
        End Property

        <Column("CleRib")>
        Public Property CleRib As String
            Get
                Return _CleRib
            End Get
            Set(value As String)
                SetRib(_CleRib, value)
            End Set
        End Property

        <Column("NomBanque")>
        Public Property NomBanque As String
            Get
                Return _NomBanque
            End Get
            Set(value As String)
                SetValue(_NomBanque, value)
            End Set
        End Property

        <Column("Iban")>
        Public Property Iban As String
            Get
                Return _Iban
            End Get
            Set(value As String)
                SetValue(_Iban, value)
                ' IbanFormatted depends on this field, so its change is raised as well.
                ' CalculeIban also assigns through this setter.
                OnPropertyChanged(NameOf(IbanFormatted))
            End Set
        End Property

        <Column("Bic")>
        Public Property Bic As String
            Get
                Return _Bic
            End Get
            Set(value As String)
                ' Normalized like the RIB parts: Nothing becomes "" and " abcdfrpp" becomes
                ' "ABCDFRPP". ValidateRules can therefore test only IsNullOrEmpty.
                SetValue(_Bic, If(value, String.Empty).Trim.ToUpperInvariant)
            End Set
        End Property

        <Column("Observations")>
        Public Property Observations As String
            Get
                Return _Observations
            End Get
            Set(value As String)
                SetValue(_Observations, value)
            End Set
        End Property

        Public Overrides Sub Fill(row As DataRow)
            ' Raised before the base fill so the RIB setters skip CalculeIban. The Finally clears
            ' the flag even if Fill throws, so later entries recompute the IBAN again.
            _Filling = True
            Try
                MyBase.Fill(row)
            Finally
                _Filling = False
            End Try
        End Sub

#End Region

#Region "Tiers, organisme, catégorie"

        ''' <summary>Le tiers prélevé : son type, son numéro et le numéro du détenteur retenu.</summary>
        <Browsable(False)>
        Public Property NumeroTiers As IdentifiantTiers
            Get
                ' A new identifier is built at each read from the three stored fields. It is
                ' Nothing as soon as the number is empty, whatever the type.
                Return If(String.IsNullOrEmpty(_NumTiers), Nothing, New IdentifiantTiers(_TypeTiers, _NumTiers, _NumDetenteur))
            End Get
            Set(value As IdentifiantTiers)
                ' Each part goes through its public setter so change notifications fire. Nothing
                ' resets the type to Inconnu and both numbers to Nothing.
                TypeTiers = If(value Is Nothing, TypeTiersEnum.Inconnu, value.TypeTiers)
                NumTiers = value?.Numero
                NumDetenteur = value?.NumeroDetenteur
            End Set
        End Property

        ''' <summary>Le numéro du détenteur, tel qu'on l'affiche.</summary>
        Public ReadOnly Property NumeroDetenteur As String
            Get
                Return IdentifiantTiers.Formater(_NumDetenteur)
            End Get
        End Property

        ''' <summary>La fiche du tiers : celle de son numéro et de son détenteur, sinon celle de son numéro.</summary>
        <Browsable(False)>
        Public ReadOnly Property Tiers As Tiers
            Get
                Dim num = NumeroTiers
                If num Is Nothing Then Return Nothing
                ' Nothing is cached, so every read queries again. The card whose holder matches
                ' _NumDetenteur is preferred. Otherwise Tiers.GetTiers(num) is used.
                Return If(TiersCollection.LoadNumTiers(num).FirstOrDefault(Function(t) t.NumeroDetenteur = _NumDetenteur), Tiers.GetTiers(num))
            End Get
        End Property

        ''' <summary>L'identifiant de la fiche du tiers ; le fixer retient le tiers de cette fiche.</summary>
        <Browsable(False)>
        Public Property TiersUniqueId As String
            Get
                Return Tiers?.TiersUniqueId
            End Get
            Set(value As String)
                ' An empty or unknown id leaves the current tiers unchanged. Only a card that is
                ' found replaces it.
                Dim t = If(String.IsNullOrEmpty(value), Nothing, Tiers.GetTiers(value))
                If t IsNot Nothing Then NumeroTiers = t.NumeroTiers
            End Set
        End Property

        <Browsable(False)>
        Public Property CategoriePrestation As CategoriePrestation
            Get
                ' The lookup needs both a code and an organism. If it returns Nothing, the next
                ' read tries again.
                If _CategoriePrestation Is Nothing AndAlso Not String.IsNullOrEmpty(_CodeCategoriePrestation) AndAlso Organisme IsNot Nothing Then
                    _CategoriePrestation = CategoriePrestation.GetCategoriePrestation(Organisme, _CodeCategoriePrestation)
                End If
                Return _CategoriePrestation
            End Get
            Set(value As CategoriePrestation)
                ' L'autorisation appartient à l'organisme de sa catégorie.
                If value IsNot Nothing Then CodeOrganisme = value.CodeOrganisme
                ' The code setter clears the cache, so the cache is set after it. Nothing clears
                ' the code but leaves CodeOrganisme as it was.
                CodeCategoriePrestation = value?.IdCategorie
                _CategoriePrestation = value
            End Set
        End Property

        Public ReadOnly Property LibelleCategoriePrestation As String
            Get
                Return CategoriePrestation?.LibelleCategorie
            End Get
        End Property

        Public ReadOnly Property LibelleOrganismeNomCourt As String
            Get
                Return Organisme?.LibelleCourt
            End Get
        End Property

#End Region

#Region "Compte"

        Private Sub SetRib(ByRef field As String, value As String, <Runtime.CompilerServices.CallerMemberName> Optional name As String = Nothing)
            ' CallerMemberName passes the calling property's name, for example "CodeBanque", so
            ' SetValue raises the right notification.
            SetValue(field, If(value, String.Empty).Trim.ToUpperInvariant, name)
            OnPropertyChanged(NameOf(RibComplet))
            ' L'IBAN suit le RIB saisi ; une ligne lue garde l'IBAN enregistré.
            If Not _Filling Then CalculeIban()
        End Sub

        ''' <summary>Le RIB : banque, guichet, compte et clé, séparés d'un blanc.</summary>
        Public ReadOnly Property RibComplet As String
            Get
                ' Empty parts are skipped. Bank "12345", empty branch and account "ABC" give
                ' "12345 ABC". IsSameGroupe compares accounts through this string.
                Return String.Join(" ", {_CodeBanque, _CodeGuichet, _NumCompte, _CleRib}.Where(Function(p) Not String.IsNullOrEmpty(p)))
            End Get
        End Property

        ''' <summary>L'IBAN par groupes de quatre caractères.</summary>
        Public ReadOnly Property IbanFormatted As String
            Get
                If String.IsNullOrEmpty(_Iban) Then Return String.Empty
                ' Splits into ceil(length/4) groups, the last one possibly shorter. For a
                ' 27-character IBAN, (27 + 3) \ 4 = 7 groups, and the seventh has 3 characters.
                Return String.Join(" ", Enumerable.Range(0, (_Iban.Length + 3) \ 4).Select(Function(i) _Iban.Substring(i * 4, Math.Min(4, _Iban.Length - i * 4))))
            End Get
        End Property

        ''' <summary>Calcule l'IBAN français du RIB (ISO 13616) ; sans RIB complet, pas d'IBAN.</summary>
        Public Sub CalculeIban()
            ' The result goes through the Iban setter, so IbanFormatted is notified. Whatever
            ' Rib.Iban returns replaces the stored IBAN.
            Iban = Rib.Iban(_CodeBanque, _CodeGuichet, _NumCompte, _CleRib)
        End Sub

#End Region

#Region "Etat"

        ''' <summary>Vraie si l'autorisation a commencé d'être saisie et n'est pas close avant aujourd'hui.</summary>
        Public ReadOnly Property EstActif As Boolean
            Get
                ' A MinValue start means the dates were never entered. A MinValue end means
                ' open-ended. An end equal to today still counts as active.
                Return _DateDebutAutorisation <> DateOnly.MinValue AndAlso
                    (_DateFinAutorisation = DateOnly.MinValue OrElse _DateFinAutorisation >= DateOnlyHelper.Now)
            End Get
        End Property

        ''' <summary>Vrai pour l'autorisation qui sert de modèle à une saisie groupée.</summary>
        <Browsable(False)>
        Public Property IsModele As Boolean
            Get
                Return _IsModele
            End Get
            Set(value As Boolean)
                _IsModele = value
            End Set
        End Property

#End Region

#Region "Groupes"

        ''' <summary>
        ''' Vrai si l'autorisation est du même groupe que l'autre : mêmes organisme, tiers et détenteur,
        ''' même compte, mêmes dates (ce qu'une saisie groupée donne à toutes).
        ''' </summary>
        Public Function IsSameGroupe(autre As AdhesionPrelAuto) As Boolean
            If autre Is Nothing Then Return False
            ' The RIB parts are compared through RibComplet, on normalized values. A Bic never set
            ' (Nothing) equals "". Category, IBAN, bank name and observations are not compared.
            Return CodeOrganisme = autre.CodeOrganisme AndAlso _TypeTiers = autre._TypeTiers AndAlso _NumTiers = autre._NumTiers AndAlso
                _NumDetenteur = autre._NumDetenteur AndAlso RibComplet = autre.RibComplet AndAlso If(_Bic, "") = If(autre._Bic, "") AndAlso
                _DateDebutAutorisation = autre._DateDebutAutorisation AndAlso _DateFinAutorisation = autre._DateFinAutorisation
        End Function

        ''' <summary>Reprend du modèle le tiers, le compte, les dates et les observations (pas l'organisme ni la catégorie).</summary>
        Public Sub SetDataFromModele(modele As AdhesionPrelAuto)
            ' The tiers is set before the other data. Organism and category stay as they are, so
            ' one model can feed several categories.
            NumeroTiers = modele.NumeroTiers
            CopierDonnees(modele)
        End Sub

        ''' <summary>Efface le compte, les dates et les observations.</summary>
        Public Sub ClearData()
            ' Copies from a blank instance: dates go to MinValue, and the RIB parts and BIC become
            ' "" through their normalizing setters. The IBAN and the other texts become Nothing.
            CopierDonnees(New AdhesionPrelAuto)
        End Sub

        ''' <summary>
        ''' Each RIB setter recomputes the IBAN, then Iban is assigned from the source last. The
        ''' source's stored IBAN therefore wins over the recomputed one.
        ''' </summary>
        Private Sub CopierDonnees(source As AdhesionPrelAuto)
            DateDebutAutorisation = source.DateDebutAutorisation
            DateFinAutorisation = source.DateFinAutorisation
            CodeBanque = source.CodeBanque
            CodeGuichet = source.CodeGuichet
            NumCompte = source.NumCompte
            CleRib = source.CleRib
            NomBanque = source.NomBanque
            Iban = source.Iban
            Bic = source.Bic
            Observations = source.Observations
        End Sub

#End Region

#Region "Règles"

        ''' <summary>
        ''' Collects every message instead of stopping at the first. The end date is checked only
        ''' when a start exists, and the RIB key only when all four parts are complete.
        ''' </summary>
        Protected Overrides Sub ValidateRules(errors As List(Of String))
            MyBase.ValidateRules(errors)
            If String.IsNullOrEmpty(_CodeCategoriePrestation) Then errors.Add("La catégorie de prestations est obligatoire.")
            If String.IsNullOrEmpty(_NumTiers) Then errors.Add("Le tiers est obligatoire.")
            If _DateDebutAutorisation = DateOnly.MinValue Then
                errors.Add("La date de début d'autorisation est obligatoire.")
            ElseIf _DateFinAutorisation <> DateOnly.MinValue AndAlso _DateFinAutorisation < _DateDebutAutorisation Then
                errors.Add("La date de fin d'autorisation ne peut précéder la date de début.")
            End If
            If Not Rib.EstComplet(_CodeBanque, _CodeGuichet, _NumCompte, _CleRib) Then
                errors.Add("Le RIB est incomplet : code banque (5), code guichet (5), numéro de compte (11) et clé (2) sont obligatoires.")
            ElseIf Not Rib.CleValide(_CodeBanque, _CodeGuichet, _NumCompte, _CleRib) Then
                errors.Add("La clé RIB est incorrecte.")
            End If
            If String.IsNullOrEmpty(_Bic) Then errors.Add("Le BIC est obligatoire.")
        End Sub

        ''' <summary>Une autorisation n'est enregistrée (créée ou modifiée) que valide.</summary>
        Public Overrides Function SaveToDatabase() As Boolean
            ' Only added or modified entries are validated. Deletions and unchanged entries go
            ' straight to the base save.
            If (DataState = DataState.Added OrElse DataState = DataState.Modified) AndAlso Not Validate() Then Return False
            Return MyBase.SaveToDatabase()
        End Function

        ''' <summary>La suppression demande confirmation, et les droits sur l'organisme.</summary>
        Protected Overrides Function CanBeDeleted() As Boolean
            ' No question is asked when the user lacks rights or the entry is read-only. Deletion
            ' goes ahead only on a Yes answer.
            If Not IsAllowedModification OrElse IsReadOnly Then Return False
            Return UserMessage.MessageQuestion(MessageQuestionType.YesNo, "Supprimer l'autorisation ?",
                                               "Voulez-vous supprimer cette autorisation de prélèvement automatique ?") = UserMessageResponse.Yes
        End Function

#End Region

#Region "Lecture"

        ''' <summary>
        ''' Adds its parameters to the caller's shared list. The holder is not filtered, so every
        ''' holder of the tiers number matches. The type is sent as a Short.
        ''' </summary>
        Private Shared Function ClauseTiers(num As IdentifiantTiers, ps As List(Of SqlParameter)) As String
            ps.Add(New SqlParameter("@num", num.Numero))
            ps.Add(New SqlParameter("@type", CShort(num.TypeTiers)))
            Return "NumTiers = @num AND TypeTiers = @type"
        End Function

        ''' <summary>L'autorisation du tiers pour la catégorie en vigueur ce jour-là (la plus récente), ou Nothing.</summary>
        Public Shared Function Load(numeroTiers As IdentifiantTiers, cat As CategoriePrestation, jour As DateOnly) As AdhesionPrelAuto
            ' Missing tiers or category gives Nothing without a query. Active authorizations only
            ' are searched. The newest start wins, and ties go to the highest IdAdhesion.
            If numeroTiers Is Nothing OrElse cat Is Nothing Then Return Nothing
            Dim ps As New List(Of SqlParameter)
            Dim c = AdhesionPrelAutoCollection.NewInstance
            c.FillWhere(ClauseTiers(numeroTiers, ps) & " AND " & ClauseCategorie(cat, jour, True, ps) & " ORDER BY DtDebutAutorisation DESC, IdAdhesion DESC", ps.ToArray)
            Return c.FirstOrDefault
        End Function

        ''' <summary>
        ''' Le nombre d'autorisations du tiers pour la catégorie : en vigueur ce jour-là (actives), ou
        ''' commencées ce jour-là au plus tard.
        ''' </summary>
        Public Shared Function GetCount(numeroTiers As IdentifiantTiers, cat As CategoriePrestation, jour As DateOnly, actives As Boolean) As Integer
            ' With actives False, every authorization started on or before the day is counted,
            ' expired ones included.
            If numeroTiers Is Nothing OrElse cat Is Nothing Then Return 0
            Dim ps As New List(Of SqlParameter)
            Using db = Global.Lordaren.Core.Data.NewLordarenDataWorker.NewInstance
                Return CInt(db.ExecuteScalar(CommandType.Text, "SELECT COUNT(*) FROM dbo.FAC_ADH_PREL_AUTO WHERE " & ClauseTiers(numeroTiers, ps) & " AND " & ClauseCategorie(cat, jour, actives, ps), ps.ToArray))
            End Using
        End Function

        Private Shared Function ClauseCategorie(cat As CategoriePrestation, jour As DateOnly, actives As Boolean, ps As List(Of SqlParameter)) As String
            ps.Add(New SqlParameter("@org", cat.CodeOrganisme))
            ps.Add(New SqlParameter("@cat", cat.IdCategorie))
            ps.Add(New SqlParameter("@jour", jour))
            ' The organism is taken from the category. A NULL end in SQL counts as open-ended,
            ' just as EstActif treats a MinValue end.
            Return "CdOrganisme = @org AND CdCategoriePrestation = @cat AND DtDebutAutorisation <= @jour" &
                If(actives, " AND (DtFinAutorisation IS NULL OR DtFinAutorisation >= @jour)", "")
        End Function

#End Region

    End Class

    ''' <summary>Les autorisations de prélèvement d'un tiers.</summary>
    Public Class AdhesionPrelAutoCollection
        Inherits BaseEntityCollection(Of AdhesionPrelAuto)

        Public Sub New()
        End Sub

        Public Sub New(items As IEnumerable(Of AdhesionPrelAuto))
            MyBase.New(items)
        End Sub

        Public Shared Function NewInstance() As AdhesionPrelAutoCollection
            Return New AdhesionPrelAutoCollection
        End Function

        Public Shared Function NewInstance(items As IEnumerable(Of AdhesionPrelAuto)) As AdhesionPrelAutoCollection
            Return New AdhesionPrelAutoCollection(items)
        End Function

        ''' <summary>Toutes les autorisations du tiers (tous organismes, toutes dates).</summary>
        Public Shared Function Load(ti As Tiers) As AdhesionPrelAutoCollection
            ' A Nothing tiers gives Nothing, not an empty collection. There is no filter on
            ' organism, holder or dates.
            If ti Is Nothing Then Return Nothing
            Dim c As New AdhesionPrelAutoCollection
            c.FillWhere("NumTiers = @num AND TypeTiers = @type ORDER BY IdAdhesion",
                        New SqlParameter("@num", ti.NumeroTiers.Numero), New SqlParameter("@type", CShort(ti.NumeroTiers.TypeTiers)))
            Return c
        End Function

        ''' <summary>Les autorisations ne sont enregistrées que si toutes celles à écrire sont valides.</summary>
        Public Overrides Function SaveToDatabase() As Boolean
            ' Every changed item except deletions is validated first. One invalid item makes the
            ' whole save return False before anything is written.
            For Each a In ChangedItems
                If a.DataState <> DataState.Deleted AndAlso Not a.Validate() Then Return False
            Next
            Return MyBase.SaveToDatabase()
        End Function

    End Class

    ''' <summary>Une autorisation créée, modifiée, supprimée ou dont la saisie est annulée.</summary>
    Public Class AdhesionPrelAutoUpdatedEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Carries the authorization concerned and the action done on it to whoever handles the
        ''' update.
        ''' </summary>
        Public Sub New(adh As AdhesionPrelAuto, action As ActionRealiseSurObjet)
            CurrentAdhesionPrelAuto = adh
            Me.Action = action
        End Sub

        Public ReadOnly Property CurrentAdhesionPrelAuto As AdhesionPrelAuto
        Public ReadOnly Property Action As ActionRealiseSurObjet

    End Class

End Namespace
