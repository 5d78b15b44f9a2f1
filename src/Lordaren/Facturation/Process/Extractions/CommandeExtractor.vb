Imports System.ComponentModel
Imports System.Globalization
Imports GallaTor.Data
Imports GallaTor.Objets.References
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports Lordaren.Authentication.Entities
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Objets.ModeleCommande
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Process.Extractions

    ''' <summary>
    ''' L'extraction des commandes d'une prestation : les tiers du registre qui ont un cheptel des catégories cochées, dans
    ''' les départements de l'organisme, en activité pendant l'année, et qui n'ont pas encore de commande de la prestation
    ''' pour l'année et la période. Chaque tiers choisi reçoit une commande faite d'après le bon de commande de l'année :
    ''' une unité de chaque article à saisir (ni fabriqué, ni calculé).
    ''' </summary>
    Public Class CommandeExtractor
        Implements IWinformsCommandeExtractor

        ''' <summary>Le numéro du tiers n'est pas complet : la commande ne peut pas le porter.</summary>
        Public Const ErreurNumeroTiers As Integer = 1
        ''' <summary>Le tiers n'a pas d'adresse : sa facture ne pourrait pas lui être adressée.</summary>
        Public Const ErreurAdresse As Integer = 2
        ''' <summary>Le bon de commande de l'année n'a aucun article à commander.</summary>
        Public Const ErreurBonCommande As Integer = 3
        ''' <summary>La commande n'a pas pu être enregistrée.</summary>
        Public Const ErreurEnregistrement As Integer = 4
        ''' <summary>Les commandes portent un mois et aucun n'est choisi.</summary>
        Public Const ErreurPeriode As Integer = 5

        ''' <summary>
        ''' Rows of the latest search, kept in a BindingList so that a grid bound through Data sees
        ''' rows added by Rechercher and removed by GenerateCommandes; every member of the class
        ''' reads or changes this one list.
        ''' </summary>
        Private ReadOnly _Lignes As New BindingList(Of CommandeAExtraire)

        Public Sub New(prestation As Prestation)
            Me.Prestation = prestation
        End Sub

        ''' <summary>
        ''' L'extraction de la prestation de contrôle laitier (groupe CL) en vigueur aujourd'hui dans un des organismes de
        ''' l'utilisateur, le sien d'abord ; sans prestation quand il n'y en a pas.
        ''' </summary>
        Public Shared Function ControleLaitier(user As User) As CommandeExtractor
            ' The user's allowed organismes become an array parameter, so the query can test
            ' membership with = ANY(@orgs).
            Dim organismes = user.GiveAllowedOrganismes.Select(Function(o) o.IdOrganisme).ToArray
            Dim c As New PrestationCollection
            ' Keeps one CL prestation that is valid today. The ordering puts the user's own
            ' organisme first, then goes by organisme code and prestation code. When CodeOrganisme
            ' is Nothing, an empty string is passed, so no row is ranked first for it and the
            ' other two keys decide.
            c.FillWhere("Groupe = @groupe AND CdOrganisme = ANY(@orgs) AND DtDebValidite <= @jour AND (DtFinValidite IS NULL OR DtFinValidite >= @jour) " &
                        "ORDER BY CdOrganisme = @org DESC, CdOrganisme, CodePrestation LIMIT 1",
                        New SqlParameter("@groupe", BonCommande.GroupeControleLaitier), New SqlParameter("@orgs", organismes),
                        New SqlParameter("@jour", Date.Today), New SqlParameter("@org", If(user.CodeOrganisme, String.Empty)))
            ' FirstOrDefault gives Nothing when no prestation matches, and the extractor is still
            ' built; every member that needs the prestation checks for Nothing first.
            Return New CommandeExtractor(c.FirstOrDefault)
        End Function

#Region "Paramètres"

        Public ReadOnly Property Prestation As Prestation Implements ICommandeExtractor.Prestation

        Public ReadOnly Property Organisme As Organisme Implements ICommandeExtractor.Organisme
            Get
                Return Prestation?.Organisme
            End Get
        End Property

        ''' <summary>Les années de validité de la prestation, jusqu'à l'année prochaine sans fin de validité ; l'année en cours sans prestation.</summary>
        Public ReadOnly Property Annees As AnneeCollection Implements ICommandeExtractor.Annees
            Get
                If Prestation Is Nothing Then Return AnneeCollection.NewInstance({Annee.CurrentAnnee})
                ' Date.MinValue marks a prestation with no end of validity; such a prestation
                ' offers years up to next year. For example, a prestation starting in 2021 with no
                ' end, seen in 2025, gives years 2021 to 2026.
                Dim fin = If(Prestation.DateFinValidite = Date.MinValue, Date.Today.Year + 1, Prestation.DateFinValidite.Year)
                Return AnneeCollection.NewInstance(Annee.GetAnnees(Prestation.DateDebutValidite.Year, fin))
            End Get
        End Property

        ''' <summary>Les commandes d'une prestation de contrôle laitier portent un mois, comme son bon de commande.</summary>
        Public ReadOnly Property PeriodeFacturation As TypePeriodeFacturation Implements ICommandeExtractor.PeriodeFacturation
            Get
                ' Only the CL group asks for a month. Every other prestation gives Aucune, which
                ' makes MoisCommande return an empty month.
                Return If(Prestation IsNot Nothing AndAlso Prestation.Groupe = BonCommande.GroupeControleLaitier, TypePeriodeFacturation.Saisie, TypePeriodeFacturation.Aucune)
            End Get
        End Property

        Public ReadOnly Property UseCategorieCheptelPanel As Boolean Implements ICommandeExtractor.UseCategorieCheptelPanel
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property ShowErrorsPanel As Boolean Implements ICommandeExtractor.ShowErrorsPanel
            Get
                Return True
            End Get
        End Property

#End Region

#Region "Lignes"

        Public Function FieldsInfo(annee As Annee, periode As String) As IEnumerable(Of DataColumn) Implements ICommandeExtractor.FieldsInfo
            ' Column names come from NameOf on CommandeAExtraire, so they match the row properties
            ' a grid binds to. Selected is the only column built with lectureSeule False, so it is
            ' the only editable one.
            Return {Colonne(NameOf(CommandeAExtraire.Selected), "*", GetType(Boolean), False),
                    Colonne(NameOf(CommandeAExtraire.IdentifiantTiers), "Tiers"),
                    Colonne(NameOf(CommandeAExtraire.DenominationTiers), "Nom"),
                    Colonne(NameOf(CommandeAExtraire.CommuneTiers), "Commune"),
                    Colonne(NameOf(CommandeAExtraire.Categories), "Catégories"),
                    Colonne(NameOf(CommandeAExtraire.NombreErreurs), "Erreurs", GetType(Integer))}
        End Function

        Private Shared Function Colonne(nom As String, titre As String, Optional type As Type = Nothing, Optional lectureSeule As Boolean = True) As DataColumn
            ' With no type given, the column is a String column, and it is read-only unless the
            ' caller says otherwise.
            Return New DataColumn(nom, If(type, GetType(String))) With {.Caption = titre, .ReadOnly = lectureSeule}
        End Function

        Public ReadOnly Property Data As IList Implements ICommandeExtractor.Data
            Get
                Return _Lignes
            End Get
        End Property

        Public ReadOnly Property NombreTotal As Integer Implements ICommandeExtractor.NombreTotal
            Get
                Return _Lignes.Count
            End Get
        End Property

        Public ReadOnly Property NombreSelectionne As Integer Implements ICommandeExtractor.NombreSelectionne
            Get
                ' Counts the rows whose Selected flag is set, whatever errors they carry.
                Return Enumerable.Count(_Lignes, Function(l) l.Selected)
            End Get
        End Property

        Public Sub ClearData() Implements ICommandeExtractor.ClearData
            _Lignes.Clear()
        End Sub

        ''' <summary>Choisit toutes les lignes sans erreur.</summary>
        Public Sub SelectAll() Implements ICommandeExtractor.SelectAll
            For Each l In _Lignes
                ' Assigns rather than only setting the flag, so a row with errors is also
                ' unchecked.
                l.Selected = l.Errors.Count = 0
            Next
        End Sub

        Public Sub SelectNone() Implements ICommandeExtractor.SelectNone
            For Each l In _Lignes
                l.Selected = False
            Next
        End Sub

        ''' <summary>Les lignes en erreur s'écrivent en rouge.</summary>
        Public Sub CellFormatting(datagrid As DataGridView, columnName As String, value As Object, e As DataGridViewCellFormattingEventArgs) Implements IWinformsCommandeExtractor.CellFormatting
            Dim l = TryCast(value, CommandeAExtraire)
            ' Only a value that is a CommandeAExtraire with at least one error changes colour; any
            ' other value leaves the cell style as it was.
            If l IsNot Nothing AndAlso l.Errors.Count > 0 Then e.CellStyle.ForeColor = Color.Red
        End Sub

#End Region

#Region "Recherche"

        Public Sub Rechercher(annee As Annee, periode As String, choix As Departement, maximum As Integer,
                              hcp As Boolean, cpl As Boolean, cpv As Boolean, cplv As Boolean) Implements ICommandeExtractor.Rechercher
            ' The old rows are cleared before the guard, so a call without a prestation or year
            ' leaves an empty list.
            ClearData()
            If Prestation Is Nothing OrElse annee Is Nothing Then Return
            ' Only checked categories go into the array. With no box checked the array is empty, =
            ' ANY matches nothing, and the search returns no rows.
            Dim categories As New List(Of String)
            If hcp Then categories.Add("HCP")
            If cpl Then categories.Add("CPL")
            If cpv Then categories.Add("CPV")
            If cplv Then categories.Add("CPLV")
            Dim debut = annee.PremierJour
            ' Returns one row per tiers, thanks to GROUP BY IdTiers, with its distinct cheptel
            ' categories joined by commas. A tiers is kept when the first two characters of its
            ' number match a département, its activity overlaps the year, and it has no order yet
            ' for this prestation, two-digit year, tiers type, number and month. COALESCE turns a
            ' NULL MoisCL into an empty string so that it matches the empty month.
            Dim sql = "SELECT t.*, string_agg(DISTINCT c.Categorie, ', ' ORDER BY c.Categorie) AS Categories " &
                      "FROM dbo.IS_TIERS t INNER JOIN dbo.IS_CHEPTEL c ON c.CdTiers = t.IdTiers " &
                      "WHERE LEFT(t.Numero, 2) = ANY(@deps) AND c.Categorie = ANY(@cats) " &
                      "AND (t.DtDebutActivite IS NULL OR t.DtDebutActivite <= @fin) AND (t.DtFinActivite IS NULL OR t.DtFinActivite >= @debut) " &
                      "AND NOT EXISTS (SELECT 1 FROM dbo.FAC_CDE_COMMANDE o WHERE o.CdPrestation = @prest AND o.CdAnnee = @an " &
                      "AND o.TypeTiers = t.TypeTiers AND o.NumTiers = t.Numero AND COALESCE(o.MoisCL, '') = @mois) " &
                      "GROUP BY t.IdTiers ORDER BY t.Numero, t.IdTiers" & If(maximum > 0, " LIMIT @max", "")
            Dim table As DataTable
            Using db As New DataWorker
                ' The DataWorker reports progress to OnDataProcessing while it fills the table.
                table = db.GetDataTable(AddressOf OnDataProcessing, CommandType.Text, sql,
                                        New SqlParameter("@deps", NumerosDepartements(If(choix = Departement.Aucun, Organisme.Departement, choix))),
                                        New SqlParameter("@cats", categories.ToArray),
                                        New SqlParameter("@debut", debut), New SqlParameter("@fin", debut.AddYears(1).AddDays(-1)),
                                        New SqlParameter("@prest", Prestation.IdPrestation), New SqlParameter("@an", annee.Notation2Chiffres),
                                        New SqlParameter("@mois", MoisCommande(periode)), New SqlParameter("@max", maximum))
            End Using
            For Each r As DataRow In table.Rows
                Dim t As New Tiers
                t.Fill(r)
                ' The tiers is filled from the same row; the aggregated Categories column is
                ' passed on separately.
                Dim l As New CommandeAExtraire(t, CStr(r("Categories")))
                ' Rows with errors are still added so they can be shown. SelectAll leaves them
                ' unchecked and GenerateCommandes skips them.
                If Not t.NumeroTiers.IsValid Then l.AjouterErreur(ErreurNumeroTiers, "Le numéro du tiers n'est pas un numéro complet de " & Global.Lordaren.Core.Entities.IdentifiantTiers.LongueurNumero & " chiffres.")
                If t.AdresseFacturation Is Nothing Then l.AjouterErreur(ErreurAdresse, "Le tiers n'a pas d'adresse : sa facture ne pourrait pas lui être adressée.")
                _Lignes.Add(l)
            Next
        End Sub

        ''' <summary>Les deux premiers chiffres des numéros des tiers d'un département, ou des deux départements de la région.</summary>
        Private Shared Function NumerosDepartements(d As Departement) As String()
            ' The enum's integer value as invariant text is what the first two characters of a
            ' tiers number are compared with.
            If d = Departement.BasRhin OrElse d = Departement.HautRhin Then Return {CInt(d).ToString(CultureInfo.InvariantCulture)}
            Return {CInt(Departement.BasRhin).ToString(CultureInfo.InvariantCulture), CInt(Departement.HautRhin).ToString(CultureInfo.InvariantCulture)}
        End Function

        ''' <summary>Le mois que portent les commandes : aucun sans période.</summary>
        Private Function MoisCommande(mois As String) As String
            ' The same value is used both in the search filter and as the saved order's MoisCL. An
            ' order created here therefore excludes its tiers from the next search for the same
            ' month.
            Return If(PeriodeFacturation = TypePeriodeFacturation.Aucune, String.Empty, If(mois, String.Empty))
        End Function

#End Region

#Region "Création des commandes"

        ''' <summary>
        ''' Crée et enregistre la commande de chaque ligne choisie sans erreur ; une ligne dont la commande est enregistrée
        ''' quitte la liste, les autres y restent avec leur erreur.
        ''' </summary>
        Public Sub GenerateCommandes(annee As Annee, periode As String) Implements ICommandeExtractor.GenerateCommandes
            If Prestation Is Nothing OrElse annee Is Nothing Then Return
            ' ToList takes a snapshot of the chosen rows. The loop removes rows from _Lignes, and
            ' doing that while enumerating the BindingList itself would fail.
            Dim choisies = _Lignes.Where(Function(l) l.Selected AndAlso l.Errors.Count = 0).ToList
            If choisies.Count = 0 Then Return
            ' GetBon may return Nothing. The articles list then stays empty and each row gets
            ' ErreurBonCommande before bon is used.
            Dim bon = CatalogueBonCommande.NewInstance.GetBon(Prestation, annee, Nothing)
            Dim jour = DateOnly.FromDateTime(Date.Today)
            Dim articles As New List(Of CdeArticle)
            If bon IsNot Nothing Then
                ' Clamps today into the bon's date range. For example, a day after MaxDate becomes
                ' MaxDate, and the clamped day drives both tariff lookup and DateValeur.
                If jour > bon.MaxDate Then jour = bon.MaxDate
                If jour < bon.MinDate Then jour = bon.MinDate
                articles = ArticlesACommander(bon, jour)
            End If
            For Each l In choisies
                ' This check has to come before the TypePeriode test, because that test reads bon,
                ' which may be Nothing here.
                If articles.Count = 0 Then
                    l.AjouterErreur(ErreurBonCommande, "Le bon de commande de la prestation n'a aucun article à commander en " & annee.Notation4Chiffres & ".")
                    Continue For
                End If
                ' A bon with a typed period needs a month. The row keeps its selection but, now
                ' carrying an error, is skipped on later calls.
                If bon.TypePeriode = TypePeriodeFacturation.Saisie AndAlso String.IsNullOrEmpty(periode) Then
                    l.AjouterErreur(ErreurPeriode, "Le mois de la commande est obligatoire : choisissez une période.")
                    Continue For
                End If
                Dim cde As New Commande With {
                    .Organisme = Organisme,
                    .Prestation = Prestation,
                    .Annee = annee,
                    .TypeFacture = bon.TypeFactureDefaut,
                    .TypePaiement = String.Empty,
                    .BonCommandeUid = bon.UniqueId,
                    .DateValeur = jour,
                    .MoisCL = MoisCommande(periode),
                    .Tiers = l.Tiers}
                For Each a In articles
                    ' Each order receives the results of Copy, not the article lines that every
                    ' chosen row reuses from the same list.
                    cde.Articles.Add(DirectCast(a.Copy, CdeArticle))
                Next
                bon.MajArticleSpecifique(cde)
                ' The validator is a lambda over this bon and this order, so each order is checked
                ' against the bon it was built from.
                cde.Validator = Function() bon.ValidateCommande(cde)
                ' A saved order removes its row from the grid. A failed save keeps the row with an
                ' error that includes LastError's message when there is one.
                If cde.SaveToDatabase Then
                    _Lignes.Remove(l)
                Else
                    l.AjouterErreur(ErreurEnregistrement, "La commande n'a pas pu être enregistrée" & If(cde.LastError Is Nothing, ".", " : " & cde.LastError.Message))
                End If
            Next
        End Sub

        ''' <summary>Une ligne d'une unité pour chaque article du bon à saisir (ni fabriqué, ni calculé) qui a un tarif ce jour-là.</summary>
        Private Function ArticlesACommander(bon As BonCommande, jour As DateOnly) As List(Of CdeArticle)
            Dim lignes As New List(Of CdeArticle)
            For Each g In bon.Groupes.Values
                For Each a In g.Articles.Values
                    ' Skips manufactured articles and read-only ones; only articles entered by
                    ' hand get a line.
                    If a.EstFabrique OrElse a.ReadOnly Then Continue For
                    ' The tariff is looked up for the clamped day, the prestation's organisme and
                    ' the article's category and reference. An article without a tariff that day
                    ' is left out, so a bon whose articles all lack a tariff yields an empty list.
                    Dim tarif = TarifArticle.Load(jour, Prestation.CodeOrganisme, a.CodeCategorieArticle, a.CodeReferenceArticle)
                    ' Group and article ranks are copied so each order line points back to its
                    ' place in the bon; the quantity is always one.
                    If tarif IsNot Nothing Then lignes.Add(New CdeArticle With {.RangGroupe = g.Rang, .RangArticle = a.Rang, .TarifArticle = tarif, .NombreElement = 1})
                Next
            Next
            Return lignes
        End Function

#End Region

#Region "Avis à l'écran"

        Public Event CursorSetHourglassRequested As EventHandler Implements IUserInterfaceComplientEvents.CursorSetHourglassRequested
        Public Event CursorSetDefautRequested As EventHandler Implements IUserInterfaceComplientEvents.CursorSetDefautRequested
        Public Event StatusSetInfoRequested As EventHandler(Of StatusInfoEventArgs) Implements IUserInterfaceComplientEvents.StatusSetInfoRequested
        Public Event ResetAllStatusInfoRequested As EventHandler Implements IUserInterfaceComplientEvents.ResetAllStatusInfoRequested
        Public Event DataProcessing As EventHandler Implements IUserInterfaceComplientEvents.DataProcessing

        Private Sub OnDataProcessing(sender As Object, e As DataWorkerEventArgs)
            ' Passes the DataWorker's progress on as DataProcessing, with the extractor rather
            ' than the worker as sender.
            RaiseEvent DataProcessing(Me, e)
        End Sub

#End Region

    End Class

End Namespace
