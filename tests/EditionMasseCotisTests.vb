Imports System.IO
Imports GallaTor.Objets.Editions
Imports GallaTor.UI.Specialized
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.UIWorkers
Imports Lordaren.InterServices.Objets
Imports Lordaren.Winforms.KryptonToolkit.Controls
Imports Xunit

''' <summary>EditionMasseCotis: the cotisations of a type found by criteria, and one document per payer.</summary>
Public Class EditionMasseCotisTests
    Implements IDisposable

    ''' <summary>
    ''' Two-digit form of today's year, written as Annee on every cotisation and invoice the tests
    ''' create so that they fall in the current campaign; the type inserted with campaign '00' in
    ''' the first test must not appear among the combo's choices.
    ''' </summary>
    Private Shared ReadOnly Campagne As String = Date.Today.ToString("yy")
    ''' <summary>
    ''' Set only by Ouvrir, so it stays Nothing in the tests that drive the worker directly.
    ''' </summary>
    Private _Form As Form

    Public Sub New()
        ' xUnit builds a new instance for each fact, so every test starts from freshly reset data.
        Db.Reset()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The null-conditional call covers the tests that never open the form.
        _Form?.Dispose()
    End Sub

    Private Shared Function TypeId(libelle As String) As Integer
        ' The label must match a row exactly; the id is what the cotisation insert and
        ' TypeCotisation.Load need.
        Return CInt(Db.Scalar("SELECT IdTypeCotisation FROM dbo.FAC_TYPE_COTISATION WHERE Libelle = @p0", libelle))
    End Function

    ''' <summary>A cotisation of the type billed to the tiers; returns its invoice's id.</summary>
    Private Shared Function Cotisation(type As String, numTiers As String, nom As String, typeFacture As String, Optional titre As Integer? = Nothing, Optional codePostal As String = "67000") As Integer
        ' RETURNING hands back the generated cotisation id in the same statement, and the invoice
        ' below is linked to the cotisation through that id.
        Dim idCot = CInt(Db.Scalar("INSERT INTO dbo.FAC_COMPL_COTISATION (CdOrganisme, CdTypeCotisation, Annee, NumeroTiers, DtCreation) VALUES ('CARAE', @p0, @p1, @p2, now()) RETURNING IdComplCotisation",
                                   TypeId(type), Campagne, numTiers))
        ' Every invoice gets 150 net and 150 still to pay; CdMuseTitre is left NULL when no title
        ' is given, and that difference between invoices with and without a title is what the
        ' search modes test on.
        Return CInt(Db.Scalar("INSERT INTO dbo.FAC_FACTURE (CdOrganisme, Annee, CdComplCotisation, TypeFacture, NumTiers, Destinataire1, CodePostal, Commune, NetTTC, ResteAPayer, CdMuseTitre, DtCreation) " &
                              "VALUES ('CARAE', @p0, @p1, @p2, @p3, @p4, @p5, 'Strasbourg', 150, 150, @p6, now()) RETURNING IdFacture",
                              Campagne, idCot, typeFacture, numTiers, nom, codePostal, If(titre.HasValue, CObj(titre.Value), DBNull.Value)))
    End Function

    Private Sub Ouvrir()
        ' The organisme is set on the private selector part and then pending UI messages are run,
        ' so the form has reacted to the organisme before the test reads its type combo.
        _Form = Ui.Open("EditionMasseCotis")
        Ui.Part(Of OrganismeSelector)(_Form, "_Organisme").Organisme = Organisme.GetOrganisme("CARAE")
        Application.DoEvents()
    End Sub

    Private Sub ChoisirType(libelle As String)
        ' The labeled combo wraps a single inner ComboBox, and that is where the items live.
        Dim combo = Ui.Find(Of LabeledComboBox)(_Form, "cmbTypeCotisation").Controls.OfType(Of ComboBox).Single
        ' The item is found by its displayed text; FindIndex gives -1 for an unknown label, which
        ' leaves nothing selected.
        combo.SelectedIndex = combo.Items.Cast(Of ComboItem).ToList.FindIndex(Function(i) i.Text = libelle)
        Application.DoEvents()
    End Sub

    Private Sub Cliquer(bouton As String)
        ' Button parts are named with a leading underscore, so "Rechercher" clicks "_Rechercher".
        Ui.Part(Of Button)(_Form, "_" & bouton).PerformClick()
        Application.DoEvents()
    End Sub

    Private ReadOnly Property Lignes As BindingSource
        Get
            ' The bound search results, one entry per invoice found, duplicates included.
            Return Ui.Part(Of BindingSource)(_Form, "Elements")
        End Get
    End Property

    <Fact>
    Public Sub TheCotisationsOfTheChosenTypeAndModeArePrintedWithTheChosenModelAndRecorded()
        ' Only f1 (billed as type F) and f2 (type P with a title) should come through: the third
        ' is type P without a title, and the fourth is of another type.
        Dim f1 = Cotisation("Cotisation Chambre d'agriculture", "67000001", "EARL DU MOULIN", "F")
        Dim f2 = Cotisation("Cotisation Chambre d'agriculture", "67000002", "GAEC DES PRES", "P", titre:=12)
        Cotisation("Cotisation Chambre d'agriculture", "67000003", "SCEA SANS TITRE", "P")
        Cotisation("Attestation de cotisation Chambre", "67000004", "AUTRE TYPE", "F")
        ' A type of the past campaign '00' with the same edition compatibility, used to check that
        ' only current types are offered.
        Db.Execute("INSERT INTO dbo.FAC_TYPE_COTISATION (CdOrganisme, CdCampagne, Libelle, CompatibleEdition) VALUES ('CARAE', '00', 'Campagne passée', 'APPCOT')")
        Ouvrir()

        Dim types = Ui.Find(Of LabeledComboBox)(_Form, "cmbTypeCotisation").Controls.OfType(Of ComboBox).Single.Items.Cast(Of ComboItem).Select(Function(i) i.Text)
        ' The two types created for the current campaign are expected in exactly this order, and
        ' the '00' one is absent.
        Assert.Equal({"Attestation de cotisation Chambre", "Cotisation Chambre d'agriculture"}, types)
        ChoisirType("Cotisation Chambre d'agriculture")
        Dim modeles = Ui.Part(Of LabeledComboBox)(_Form, "_Modele").Controls.OfType(Of ComboBox).Single.Items.Cast(Of ComboItem).Select(Function(i) i.Text)
        ' Choosing the type fills the model combo, which here offers a single model.
        Assert.Equal({"Appel de cotisation"}, modeles)
        ' As the worker test below shows, this mode keeps the F invoices and the P invoices with a
        ' title.
        Ui.Find(Of RadioButton)(_Form, "radTousPrelOK").Checked = True
        Cliquer("Rechercher")
        Dim grille = Ui.Part(Of DataGridView)(_Form, "Grille")
        ' Column 1 holds the tiers number in groups of three, e.g. "67000001" shows as "67 000
        ' 001".
        Assert.Equal({"67 000 001", "67 000 002"}, grille.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)))
        Assert.Equal("EARL DU MOULIN", grille.Rows(0).Cells(2).Value)

        ' One second of margin, so a file written in the same second as the click still passes the
        ' >= filter while older editions in the folder are ignored.
        Dim avant = Date.Now.AddSeconds(-1)
        Cliquer("Imprimer")
        Dim fichiers = Directory.GetFiles(DossierEditions.Chemin).Where(Function(p) File.GetLastWriteTime(p) >= avant).Select(AddressOf File.ReadAllText).ToList
        Assert.Contains(fichiers, Function(t) t.Contains("EARL DU MOULIN"))
        Assert.Contains(fichiers, Function(t) t.Contains("GAEC DES PRES"))
        ' One history row is expected per printed invoice, linked through TypeLien 'FAC' to f1 and
        ' f2, under a model of document type APPCOT; COUNT(*) comes back as a Long, hence 2L.
        Assert.Equal(2L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_EDI_HISTO h INNER JOIN dbo.FAC_EDI_MODELE m ON h.CdEdition = m.CdEdition WHERE m.TypeDocument = 'APPCOT' AND h.TypeLien = 'FAC' AND h.ExtLinkID IN (@p0, @p1)", f1, f2))
    End Sub

    <Fact>
    Public Sub APayerListedTwiceIsWarnedAndStillListed()
        ' The same tiers gets two cotisations of the same type, while GAEC DES PRES gets only one.
        Cotisation("Cotisation Chambre d'agriculture", "67000001", "EARL DU MOULIN", "F")
        Cotisation("Cotisation Chambre d'agriculture", "67000001", "EARL DU MOULIN", "F")
        Cotisation("Cotisation Chambre d'agriculture", "67000002", "GAEC DES PRES", "F")
        Ouvrir()
        ChoisirType("Cotisation Chambre d'agriculture")

        Cliquer("Rechercher")

        ' The warning names only the tiers listed more than once, together with its count.
        Assert.Contains("67 000 001 - EARL DU MOULIN (2 fois)", GallaTor.UI.Core.UserMessage.LastMessage)
        Assert.DoesNotContain("GAEC", GallaTor.UI.Core.UserMessage.LastMessage)
        ' The duplicates are still listed: 2 + 1 = 3 rows.
        Assert.Equal(3, Lignes.Count)
    End Sub

    <Fact>
    Public Sub TheModeSelectsByInvoiceTypeAndTitle()
        Cotisation("Cotisation Chambre d'agriculture", "67000001", "FACTURE", "F")
        Cotisation("Cotisation Chambre d'agriculture", "67000002", "PRELEVEMENT TITRE", "P", titre:=12)
        Cotisation("Cotisation Chambre d'agriculture", "67000003", "PRELEVEMENT SANS TITRE", "P")
        ' The worker is driven without the form, so each mode can be checked on the same three
        ' invoices.
        Dim type = TypeCotisation.Load(TypeId("Cotisation Chambre d'agriculture"))
        Dim worker As New EditionMasseCotisationUIWorker
        ' A maximum of 0 lists everything (as the next test shows), Departement.Aucun applies no
        ' department filter, and the four flags are all off; each call's result is checked
        ' exactly, so Items holds only the last search.
        Dim trouves = Function(mode As ModeRechercheMasse)
                          worker.RechercherMasse(0, type, Departement.Aucun, mode, False, False, False, False)
                          Return worker.Items.Select(Function(i) i.DenominationTiers).ToArray
                      End Function

        ' Rows come out in ascending tiers number. Tous keeps all three; TousPrelOk drops only the
        ' P invoice without a title; Facture keeps F only.
        Assert.Equal({"FACTURE", "PRELEVEMENT TITRE", "PRELEVEMENT SANS TITRE"}, trouves(ModeRechercheMasse.Tous))
        Assert.Equal({"FACTURE", "PRELEVEMENT TITRE"}, trouves(ModeRechercheMasse.TousPrelOk))
        Assert.Equal({"FACTURE"}, trouves(ModeRechercheMasse.Facture))
        ' The three Prlv modes split the P invoices: both of them, those with a title, and those
        ' without one.
        Assert.Equal({"PRELEVEMENT TITRE", "PRELEVEMENT SANS TITRE"}, trouves(ModeRechercheMasse.PrlvTitreNonTeste))
        Assert.Equal({"PRELEVEMENT TITRE"}, trouves(ModeRechercheMasse.PrlvTitreReaL))
        Assert.Equal({"PRELEVEMENT SANS TITRE"}, trouves(ModeRechercheMasse.PrlvTitreNonReal))
    End Sub

    <Fact>
    Public Sub TheDepartementTheHerdCategoriesAndTheMaximumNarrowTheSearch()
        ' The postal codes put two tiers in 67 and one in 68.
        Cotisation("Cotisation Chambre d'agriculture", "67000001", "BAS-RHIN LAITIER", "F", codePostal:="67200")
        Cotisation("Cotisation Chambre d'agriculture", "68000002", "HAUT-RHIN VIANDE", "F", codePostal:="68000")
        Cotisation("Cotisation Chambre d'agriculture", "67000003", "BAS-RHIN SANS CHEPTEL", "F", codePostal:="67100")
        ' Only the first two tiers get registry rows, so the third has no cheptel at all.
        Db.Execute("INSERT INTO dbo.IS_TIERS (IdTiers, TypeTiers, Numero, Nom) VALUES (1, 1, '67000001', 'BAS-RHIN LAITIER'), (2, 1, '68000002', 'HAUT-RHIN VIANDE')")
        ' Tiers 1 has the CPL category and tiers 2 has CPV, both of species BV.
        Db.Execute("INSERT INTO dbo.IS_CHEPTEL (CdTiers, Espece, Categorie) VALUES (1, 'BV', 'CPL'), (2, 'BV', 'CPV')")
        Dim type = TypeCotisation.Load(TypeId("Cotisation Chambre d'agriculture"))
        Dim worker As New EditionMasseCotisationUIWorker
        ' cpl and cpv are passed as the sixth and seventh arguments; the other flags stay off.
        Dim trouves = Function(nombreMax As Integer, dep As Departement, cpl As Boolean, cpv As Boolean)
                          worker.RechercherMasse(nombreMax, type, dep, ModeRechercheMasse.Tous, False, cpl, cpv, False)
                          Return worker.Items.Select(Function(i) i.DenominationTiers).ToArray
                      End Function

        ' BasRhin keeps the two 67 postal codes; Alsace keeps all three.
        Assert.Equal({"BAS-RHIN LAITIER", "BAS-RHIN SANS CHEPTEL"}, trouves(0, Departement.BasRhin, False, False))
        Assert.Equal(3, trouves(0, Departement.Alsace, False, False).Length)
        ' Asking for either category drops the tiers without cheptel; CPV alone keeps only tiers
        ' 2.
        Assert.Equal({"BAS-RHIN LAITIER", "HAUT-RHIN VIANDE"}, trouves(0, Departement.Aucun, True, True))
        Assert.Equal({"HAUT-RHIN VIANDE"}, trouves(0, Departement.Aucun, False, True))
        ' With a maximum of 2, the two lowest tiers numbers are kept: 67000001 and 67000003 rank
        ' before 68000002.
        Assert.Equal({"BAS-RHIN LAITIER", "BAS-RHIN SANS CHEPTEL"}, trouves(2, Departement.Aucun, False, False))
    End Sub

End Class

''' <summary>The grouped unpaid list: the unpaid invoices of several tiers, one section each.</summary>
Public Class ListeFactureImpayeGroupeTests

    Private Shared Function Facture(org As String, numTiers As String, nom As String, codePostal As String, reste As Decimal, Optional annulee As Boolean = False) As Facture
        ' TotalPaye is derived from the remainder, e.g. reste 30 gives 70 paid out of 100.
        Return New Facture With {.CodeOrganisme = org, .NumTiers = numTiers, .Destinataire1 = nom, .CodePostal = codePostal, .TotalTtc = 100, .TotalPaye = 100 - reste,
                                 .RestePayer = reste, .DateMiseFacturation = New Date(2026, 3, 1), .Annule = annulee}
    End Function

    <Fact>
    Public Sub EachTiersHasItsSectionOfUnpaidInvoicesOfTheChosenOrganismesWithItsDepartement()
        ' This class has no constructor, so the reset is done here.
        Db.Reset()
        ' Only CARAE is chosen below. That leaves 30 + 20 for 67000001 and 40 for 68000002, i.e.
        ' 90 over 3 invoices and 2 tiers; the GDS67 invoice, the paid one and the cancelled one
        ' stay out.
        Dim suivi As New SuiviImpayeCollection From {
            Facture("CARAE", "68000002", "GAEC DES PRES", "68000", 40),
            Facture("CARAE", "67000001", "EARL DU MOULIN", "67200", 30),
            Facture("CARAE", "67000001", "EARL DU MOULIN", "67200", 20),
            Facture("GDS67", "67000001", "EARL DU MOULIN", "67200", 50),
            Facture("CARAE", "67000003", "PAYE", "67100", 0),
            Facture("CARAE", "67000004", "ANNULEE", "67100", 10, annulee:=True)}
        Dim organismes As New OrganismeCollection From {Organisme.GetOrganisme("CARAE")}

        ' Imprimer returns the path of the written file, which is read back as text.
        Dim texte = File.ReadAllText(New Lordaren.Facturation.Editions.Etats.ListeFactureImpayeTiers(suivi, organismes, Lordaren.Facturation.Editions.Etats.ModeleListeFactureImpaye.ImpayeStandard, "", 1, True).Imprimer())

        ' Each tiers gets an h2 heading, decoded from HTML before comparison; 67000001 comes first
        ' even though 68000002 is added first, and the department is the first two digits of the
        ' postal code.
        Dim sections = Text.RegularExpressions.Regex.Matches(texte, "<h2>(.*?)</h2>").Cast(Of Text.RegularExpressions.Match).Select(Function(m) Net.WebUtility.HtmlDecode(m.Groups(1).Value))
        Assert.Equal({"67 000 001 - EARL DU MOULIN (département 67)", "68 000 002 - GAEC DES PRES (département 68)"}, sections)
        ' The amount is formatted with the current culture's currency format, so the assertion
        ' follows whatever culture the test runs under.
        Assert.Contains("Total des impayés : " & 90D.ToString("C2") & " (3 facture(s), 2 tiers)", Net.WebUtility.HtmlDecode(texte))
    End Sub

End Class
