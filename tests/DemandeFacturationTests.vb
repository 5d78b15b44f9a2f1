Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Compta
Imports Lordaren.InterServices.Objets
Imports Lordaren.Winforms.KryptonToolkit.Controls
Imports Xunit

''' <summary>The invoices of a prestation for CARAE, in 2021 (types F and P still billed by request then).</summary>
Public Module DonneesFacturation

    Public Sub Inserer()
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_PRESTATION (CdOrganisme, IdCategorie, LibelleCategorie) VALUES ('CARAE','IDE','Identification')")
        Db.Execute("INSERT INTO dbo.FAC_PRESTATIONS (IdPrestation, CdOrganisme, CdCategorie, CodePrestation, LibellePrestation, DtDebValidite) VALUES (1,'CARAE','IDE','BOUCLES','Boucles','01/01/2000'), (2,'CARAE','IDE','CONSEIL','Conseil','01/01/2000')")
        ' Invoice ids are fixed so that tests can name them, and each NetTTC is NetHT plus NetTva,
        ' for example 100 + 20 = 120. Only invoices 1, 2 and 3 are CARAE, year '21' and type F.
        ' Invoices 1 and 2 belong to prestation 1 and invoice 3 to prestation 2. Invoice 4 is type
        ' P, invoice 5 is year '20' and invoice 6 belongs to GDS67, so each of these falls outside
        ' some filter.
        Db.Execute("INSERT INTO dbo.FAC_FACTURE (IdFacture, CdOrganisme, Annee, CdPrestation, TypeFacture, TypeTiers, NumTiers, Destinataire1, NetHT, NetTva, NetTTC, ResteAPayer, DtCreation) VALUES " &
                   "(1,'CARAE','21',1,'F',1,'00000001','EARL A',100,20,120,120,now()), (2,'CARAE','21',1,'F',1,'00000002','GAEC B',50,10,60,60,now()), " &
                   "(3,'CARAE','21',2,'F',1,'00000003','SCEA C',10,2,12,12,now()), (4,'CARAE','21',1,'P',1,'00000004','EARL D',10,2,12,12,now()), " &
                   "(5,'CARAE','20',1,'F',1,'00000005','EARL E',10,2,12,12,now()), (6,'GDS67','21',1,'F',1,'00000006','EARL F',10,2,12,12,now())")
        ' The rows above were given explicit ids, so the serial sequence is moved to 6. The next
        ' id the table generates is then 7 and cannot clash with them.
        Db.Execute("SELECT setval(pg_get_serial_sequence('dbo.fac_facture', 'idfacture'), 6)")
    End Sub

End Module

''' <summary>FactAFacturer: the invoices waiting for a billing request, and the request made of the chosen ones.</summary>
Public Class FactAFacturerTests
    Implements IDisposable

    ''' <summary>
    ''' This is the form under test. A new instance is built for each test, so no state passes from
    ''' one test to the next.
    ''' </summary>
    Private ReadOnly _Form As Form

    ''' <summary>
    ''' xUnit runs this constructor before every test. It empties the database, loads the shared
    ''' invoices, opens the screen and sets the filters to 2021, CARAE and type F. DoEvents then
    ''' lets pending window messages run before a test reads the grid.
    ''' </summary>
    Public Sub New()
        Db.Reset()
        DonneesFacturation.Inserer()
        _Form = Ui.Open("FactAFacturer")
        Ui.Find(Of AnneeSelector)(_Form, "ctlAnnee").Annee = 2021
        Ui.Find(Of OrganismeSelector)(_Form, "ctlOrganisme").Organisme = Organisme.GetOrganisme("CARAE")
        Ui.Find(Of LabeledComboBox)(_Form, "cmbTypeFacture").SelectedValue = "F"
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' xUnit calls this after each test, so every form opened by the constructor is closed again.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        _Form.Dispose()
    End Sub

    ''' <summary>
    ''' The grid is looked up on every access, so it always comes from the current form.
    ''' </summary>
    Private ReadOnly Property Grid As DataGridView
        Get
            Return Ui.Find(Of DataGridView)(_Form, "dGridPrestations")
        End Get
    End Property

    ''' <summary>
    ''' This makes row ligne current and then runs the private command field "_" &amp; name. For
    ''' example, Commande("comSelectAll", 0) executes _comSelectAll with the first prestation row
    ''' current. If the field does not exist, GetField returns Nothing and GetValue throws.
    ''' </summary>
    Private Sub Commande(name As String, ligne As Integer)
        ' The position is set before the command runs, so the chosen row is current while it
        ' executes.
        Ui.Part(Of BindingSource)(_Form, "dBindPrestNbToFact").Position = ligne
        Dim cmd = _Form.GetType.GetField("_" & name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(_Form)
        DirectCast(cmd, Krypton.Toolkit.KryptonCommand).PerformExecute()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub PendingInvoicesAreListedByPrestation()
        ' Two rows are expected: Boucles for invoices 1 and 2, and Conseil for invoice 3. Invoice
        ' 5 is from 2020 and is counted instead as the one older element in the warning.
        Assert.Equal(2, Grid.Rows.Count)
        Assert.Equal("Boucles", Grid.Rows(0).Cells("Col_Libelle").Value)
        Assert.Equal(2, Grid.Rows(0).Cells("Col_NbFactures").Value)
        Assert.True(Ui.Find(Of Control)(_Form, "pan_WarningOldElements").Visible)
        Assert.Contains("1 élément(s) à facturer sur des années antérieures à 2021", Ui.Find(Of Control)(_Form, "lbl_WarnOldElements").Text)
    End Sub

    <Fact>
    Public Sub SelectAllThenNoneCountsTheChosenInvoices()
        ' Row 0 holds two invoices, so selecting all shows 2. Selecting none shows 0, and the
        ' create button is enabled only in the first case.
        Commande("comSelectAll", 0)
        Assert.Equal(2D, Ui.Find(Of LabeledDecimalTextBox)(_Form, "txtFacturesSelected").Value)
        Assert.True(Ui.Find(Of Button)(_Form, "Btn_CreerDemandeFact").Enabled)
        Commande("comSelectNone", 0)
        Assert.Equal(0D, Ui.Find(Of LabeledDecimalTextBox)(_Form, "txtFacturesSelected").Value)
        Assert.False(Ui.Find(Of Button)(_Form, "Btn_CreerDemandeFact").Enabled)
    End Sub

    <Fact>
    Public Sub InvoicesChosenInTheDetailAreCounted()
        ' The handler is registered before the command, so it is in place when the dialog opens.
        ' The maximum is set to 1 before the last link of the multi-select is clicked, so only one
        ' of the row's two invoices is counted.
        Ui.WhenDialogShows(Of DetailLot)(
            Sub(d)
                Ui.Find(Of LabeledDecimalTextBox)(d, "txtNbFactMaxToSelect").Value = 1
                Dim tous = Ui.Find(Of MultiSelect)(d, "ctlMultiSelect").Controls.OfType(Of LinkLabel).Last
                Ui.Raise(tous, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(tous.Links(0)))
                d.Close()
            End Sub)
        Commande("comSelect", 0)
        Assert.Equal(1D, Ui.Find(Of LabeledDecimalTextBox)(_Form, "txtFacturesSelected").Value)
    End Sub

    <Fact>
    Public Sub OlderPendingInvoicesAreShown()
        ' The value -1 stays if the dialog never opens, so the assertion then fails instead of
        ' matching a real count.
        Dim lignes As Integer = -1
        Ui.WhenDialogShows(Of DetailOldAFacturer)(
            Sub(d)
                lignes = Ui.Find(Of DataGridView)(d, "dGridPrestations").Rows.Count
                d.Close()
            End Sub)
        Ui.Find(Of Button)(_Form, "btn_DetailOldElements").PerformClick()
        ' Only invoice 5, from year '20', is older than 2021 for CARAE, hence one row.
        Assert.Equal(1, lignes)
    End Sub

    <Fact>
    Public Sub DirectDebitFollowsTheTiersMandate()
        ' Only tiers 00000002 has an IDE mandate, so invoice 2 becomes P while invoice 1 stays F.
        ' Type P is outside the F filter, so the Boucles count drops from 2 to 1.
        Db.Execute("INSERT INTO dbo.FAC_ADH_PREL_AUTO (CdOrganisme, CdCategoriePrestation, TypeTiers, NumTiers, DtDebutAutorisation) VALUES ('CARAE','IDE',1,'00000002','01/01/2020')")
        Commande("comMettrePrelevement", 0)
        Assert.Equal("P", Db.Scalar("SELECT TypeFacture FROM dbo.FAC_FACTURE WHERE IdFacture = 2"))
        Assert.Equal("F", Db.Scalar("SELECT TypeFacture FROM dbo.FAC_FACTURE WHERE IdFacture = 1"))
        Assert.Contains("modifié le type pour 1 factures", GallaTor.UI.Core.UserMessage.LastMessage)
        Assert.Equal(1, Grid.Rows(0).Cells("Col_NbFactures").Value)
    End Sub

    <Fact>
    Public Sub DirectDebitNeedsAMandateOfTheCategoryOrAllServicesInForceToday()
        ' Tiers 00000001 gets a mandate of another category and an IDE mandate that starts in the
        ' future, so invoice 1 stays F. Tiers 00000002 gets a mandate of the '[ALL]' category
        ' (EstTypeSpecial -1) that is in force today, so invoice 2 becomes P.
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_PRESTATION (CdOrganisme, IdCategorie, LibelleCategorie, EstTypeSpecial) VALUES ('CARAE','CTL','Contrôle',0), ('CARAE','[ALL]','Toutes prestations',-1)")
        Db.Execute("INSERT INTO dbo.FAC_ADH_PREL_AUTO (CdOrganisme, CdCategoriePrestation, TypeTiers, NumTiers, DtDebutAutorisation, DtFinAutorisation) VALUES " &
                   "('CARAE','CTL',1,'00000001','01/01/2020',NULL), ('CARAE','IDE',1,'00000001','01/01/2099',NULL), ('CARAE','[ALL]',1,'00000002','01/01/2020','31/12/2099')")
        Commande("comMettrePrelevement", 0)
        Assert.Equal("F", Db.Scalar("SELECT TypeFacture FROM dbo.FAC_FACTURE WHERE IdFacture = 1"))
        Assert.Equal("P", Db.Scalar("SELECT TypeFacture FROM dbo.FAC_FACTURE WHERE IdFacture = 2"))
    End Sub

    <Fact>
    Public Sub RequestIsCreatedWithTheChosenInvoicesAndNumbered()
        ' Both Boucles invoices are chosen, so the request must hold 2 invoices for 120 + 60 = 180
        ' TTC. It is number 1, since no request existed yet. Once they are attached, only the
        ' Conseil row is left in the grid.
        Commande("comSelectAll", 0)
        Ui.WhenDialogShows(Of CreerDemFact)(
            Sub(d)
                Ui.Type(d, Ui.Find(Of Control)(d, "Txt_LibelleObjet"), "Boucles 2021")
                Ui.Find(Of Button)(d, "Btn_Creer").PerformClick()
            End Sub)
        Ui.Find(Of Button)(_Form, "Btn_CreerDemandeFact").PerformClick()
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_DEMANDE_FACTURATION WHERE CdOrganisme = 'CARAE' AND NumeroOrdre = 1 AND TypeFacture = 'F' AND NbFactures = 2 AND TotalTTC = 180 AND LibelleObjet = 'Boucles 2021' AND ModeRegroupement = 'F'"))
        ' Both chosen invoices now point at the new request through CdDemandeFact.
        Assert.Equal(2L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_FACTURE f JOIN dbo.FAC_DEMANDE_FACTURATION d ON d.IdDemFact = f.CdDemandeFact"))
        Assert.Contains("Elle regroupe 2 factures", GallaTor.UI.Core.UserMessage.LastMessage)
        Assert.Equal(1, Grid.Rows.Count)
    End Sub

    <Fact>
    Public Sub RequestNumberFollowsTheLastOneOfTheOrganismeAndYear()
        ' Outside January a request is billed on the current year.
        Db.Execute("INSERT INTO dbo.FAC_DEMANDE_FACTURATION (CdOrganisme, Annee, NumeroOrdre, TypeFacture, DtCreation) VALUES " &
                   "('CARAE',to_char(current_date,'YY'),4,'F',current_date), ('CARAE','20',9,'F',current_date), ('GDS67',to_char(current_date,'YY'),7,'F',current_date)")
        ' Row 1 is Conseil, which is invoice 3. The seeded requests are 4 for CARAE this year, 9
        ' for CARAE in year '20' and 7 for GDS67 this year. Only the first shares both organisme
        ' and year, so the new number is 4 + 1 = 5.
        Commande("comSelectAll", 1)
        Ui.WhenDialogShows(Of CreerDemFact)(Sub(d) Ui.Find(Of Button)(d, "Btn_Creer").PerformClick())
        Ui.Find(Of Button)(_Form, "Btn_CreerDemandeFact").PerformClick()
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_DEMANDE_FACTURATION d JOIN dbo.FAC_FACTURE f ON f.CdDemandeFact = d.IdDemFact WHERE d.NumeroOrdre = 5 AND d.CdOrganisme = 'CARAE' AND f.IdFacture = 3"))
        ' The message writes the number as organisme, two-digit year and four-digit order, so 5
        ' appears as 0005.
        Assert.Contains("CARAE-" & Date.Today.ToString("yy") & "-0005", GallaTor.UI.Core.UserMessage.LastMessage)
    End Sub

    <Fact>
    Public Sub DirectDebitRequestTakesTheNextDueDateOfTheSchedule()
        ' With the filter on type P, only invoice 4 is listed, under Boucles at row 0.
        Ui.Find(Of LabeledComboBox)(_Form, "cmbTypeFacture").SelectedValue = "P"
        Application.DoEvents()
        Commande("comSelectAll", 0)
        Ui.WhenDialogShows(Of CreerDemFact)(Sub(d) Ui.Find(Of Button)(d, "Btn_Creer").PerformClick())
        Ui.Find(Of Button)(_Form, "Btn_CreerDemandeFact").PerformClick()
        ' The due date must fall on day 10, between 10 and 30 days ahead. The settlement date must
        ' be five days after it, for example the 15th when the due date is the 10th.
        Dim echeance = CDate(Db.Scalar("SELECT DtEcheance FROM dbo.FAC_DEMANDE_FACTURATION WHERE TypeFacture = 'P'"))
        Dim jours = (echeance - Date.Today).TotalDays
        Assert.InRange(jours, 10, 30)
        Assert.Equal(10, echeance.Day)
        Assert.Equal(echeance.AddDays(5), CDate(Db.Scalar("SELECT DtReglement FROM dbo.FAC_DEMANDE_FACTURATION WHERE TypeFacture = 'P'")))
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_FACTURE WHERE IdFacture = 4 AND CdDemandeFact IS NOT NULL"))
    End Sub

End Class

''' <summary>GestDemFact: the billing requests of an organisme and year, and what is done to them.</summary>
Public Class GestDemFactTests
    Implements IDisposable

    Private ReadOnly _Form As Form

    ''' <summary>
    ''' Request 1 holds invoices 1 and 2 (type F), with postal data. Request 2 holds invoice 4 (type
    ''' P). The request sequence is moved to 2 so that ids generated later do not clash.
    ''' </summary>
    Public Sub New()
        Db.Reset()
        DonneesFacturation.Inserer()
        ' Request 1: invoices 1 and 2 (type F); request 2: invoice 4 (direct debit), made on 1 January 2019 (no due date then).
        Db.Execute("INSERT INTO dbo.FAC_DEMANDE_FACTURATION (IdDemFact, CdOrganisme, Annee, NumeroOrdre, TypeFacture, LibelleObjet, DtCreation, NbFactures, TotalTTC) VALUES " &
                   "(1,'CARAE','21',1,'F','Boucles',current_date,2,180), (2,'CARAE','21',2,'P','Prélèvements','01/01/2019',1,12)")
        Db.Execute("SELECT setval(pg_get_serial_sequence('dbo.fac_demande_facturation', 'iddemfact'), 2)")
        Db.Execute("UPDATE dbo.FAC_FACTURE SET CdDemandeFact = 1, CodePostal = '67000', Commune = 'Strasbourg' WHERE IdFacture IN (1, 2)")
        Db.Execute("UPDATE dbo.FAC_FACTURE SET CdDemandeFact = 2 WHERE IdFacture = 4")
        ' The article amounts match their invoices. Ten units at 10 give 100 HT, 20 % of that is
        ' 20 TVA, and the total is 120 TTC. The second article is 5 × 10 = 50 HT, 10 TVA and 60
        ' TTC.
        Db.Execute("INSERT INTO dbo.FAC_ARTICLE (CdFacture, Libelle, NombreElement, MontantUnitBrutHT, TauxTva, NetHT, NetTva, NetTTC) VALUES (1,'Boucle',10,10,0.2,100,20,120), (2,'Boucle',5,10,0.2,50,10,60)")
        _Form = Ui.Open("GestDemFact")
        Ui.Find(Of AnneeSelector)(_Form, "ctlAnnee").Annee = 2021
        Ui.Find(Of OrganismeSelector)(_Form, "ctlOrganisme").Organisme = Organisme.GetOrganisme("CARAE")
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Form.Dispose()
    End Sub

    Private ReadOnly Property Grid As DataGridView
        Get
            Return Ui.Find(Of DataGridView)(_Form, "dGrid_DemFact")
        End Get
    End Property

    Private Function Bouton(name As String) As Button
        Return Ui.Find(Of Button)(_Form, name)
    End Function

    ''' <summary>
    ''' This makes row ligne current and then raises the grid's OnDoubleClick, which opens that
    ''' request on the form.
    ''' </summary>
    Private Sub Ouvrir(ligne As Integer)
        Ui.Part(Of BindingSource)(_Form, "dBind_Demandes").Position = ligne
        Ui.Raise(Grid, "OnDoubleClick", EventArgs.Empty)
    End Sub

    ''' <summary>Opens the request of that number (the list is newest first).</summary>
    Private Sub OuvrirDemande(numero As Integer)
        ' The list is newest first, so request 2 is on row 0 and request 1 on row 1. Any number
        ' other than 1 opens row 0.
        Ouvrir(If(numero = 1, 1, 0))
    End Sub

    ''' <summary>Lists the requests again (as choosing the organisme does).</summary>
    Private Sub Relire()
        ' A different organisme is chosen first, so that setting CARAE again is a real change of
        ' value.
        Dim org = Ui.Find(Of OrganismeSelector)(_Form, "ctlOrganisme")
        org.Organisme = Organisme.GetOrganisme("CAIAE")
        org.Organisme = Organisme.GetOrganisme("CARAE")
        Application.DoEvents()
    End Sub

    Private Sub Titrer()
        ' Two CARAE titles are added, 7 and 8. IdFacture + 6 then links invoice 1 to title 7 and
        ' invoice 2 to title 8. Relire makes the form read the change.
        Db.Execute("INSERT INTO dbo.FAC_MUSE_TITRE (IdMuseTitre, CdOrganisme, AnneeTitre, NumeroTitre, DtTitre) VALUES (7,'CARAE','21',501,'10/02/2021'), (8,'CARAE','21',502,'10/02/2021')")
        Db.Execute("UPDATE dbo.FAC_FACTURE SET CdMuseTitre = IdFacture + 6 WHERE IdFacture IN (1, 2)")
        Relire()
    End Sub

    ''' <summary>
    ''' The request must be open before Btn_Valider is clicked, because the button acts on the
    ''' request that is open.
    ''' </summary>
    Private Sub Valider(numero As Integer)
        OuvrirDemande(numero)
        Bouton("Btn_Valider").PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub RequestsAreListedNewestFirst()
        ' Row 0 is request 2, and its number is shown with four digits as "0002".
        Assert.Equal(2, Grid.Rows.Count)
        Assert.Equal("0002", Grid.Rows(0).Cells("colLibNumDemande").Value)
        Assert.Equal("2", Ui.Find(Of Control)(_Form, "Txt_NbDemandes").Text)
    End Sub

    <Fact>
    Public Sub ValidatedRequestPutsItsInvoicesInBilling()
        ' Validating stamps today on the request and moves both invoices to status EF with today's
        ' DtMiseEnFact. After that, the validation can be removed but the request can no longer be
        ' deleted.
        Valider(1)
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_DEMANDE_FACTURATION WHERE IdDemFact = 1 AND DtValidation = current_date"))
        Assert.Equal(2L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_FACTURE WHERE CdDemandeFact = 1 AND Statut = 'EF' AND DtMiseEnFact = current_date"))
        Assert.True(Bouton("Btn_OterValidation").Enabled)
        Assert.False(Bouton("Btn_Supprimer").Enabled)
    End Sub

    <Fact>
    Public Sub DirectDebitRequestWithoutDueDateIsNotValidated()
        ' Request 2 was created long ago. The assertions expect nothing to be validated, so it
        ' stays unvalidated and its button stays enabled.
        Valider(2)
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_DEMANDE_FACTURATION WHERE DtValidation IS NOT NULL"))
        Assert.True(Bouton("Btn_Valider").Enabled)
    End Sub

    <Fact>
    Public Sub DirectDebitRequestIsValidatedWithTheChosenDueDate()
        ' With a recent creation date, the due-date combo offers exactly one entry. Validating
        ' with that entry stores its settlement date.
        Db.Execute("UPDATE dbo.FAC_DEMANDE_FACTURATION SET DtCreation = '25/02/2021' WHERE IdDemFact = 2")
        Relire()
        OuvrirDemande(2)
        Dim combo = Ui.Find(Of LabeledComboBox)(_Form, "cmbEchPrelevement")
        Assert.Equal(1, combo.Count)
        combo.SelectFirstItem()
        Bouton("Btn_Valider").PerformClick()
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_DEMANDE_FACTURATION WHERE IdDemFact = 2 AND DtValidation IS NOT NULL AND DtReglement = '15/03/2021'"))
    End Sub

    <Fact>
    Public Sub RemovedValidationPutsInvoicesBackToBill()
        ' Removing the validation clears DtValidation and puts both invoices back to status AT
        ' with no DtMiseEnFact.
        Valider(1)
        Bouton("Btn_OterValidation").PerformClick()
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_DEMANDE_FACTURATION WHERE DtValidation IS NOT NULL"))
        Assert.Equal(2L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_FACTURE WHERE CdDemandeFact = 1 AND Statut = 'AT' AND DtMiseEnFact IS NULL"))
    End Sub

    <Fact>
    Public Sub ValidationStaysOnceAnInvoiceHasItsTitle()
        ' Once invoices carry titles, the validation can no longer be removed.
        Valider(1)
        Titrer()
        OuvrirDemande(1)
        Assert.False(Bouton("Btn_OterValidation").Enabled)
    End Sub

    <Fact>
    Public Sub DeletedRequestFreesItsInvoices()
        ' Deleting request 2 removes its row and makes invoice 4 pending again, as shown by its
        ' return to V_FAC_A_FACTURER.
        OuvrirDemande(2)
        Bouton("Btn_Supprimer").PerformClick()
        Application.DoEvents()
        Assert.Equal(1, Grid.Rows.Count)
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_DEMANDE_FACTURATION WHERE IdDemFact = 2"))
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.V_FAC_A_FACTURER WHERE IDFacture = 4"))
    End Sub

    <Fact>
    Public Sub ModifiedRequestIsSaved()
        OuvrirDemande(1)
        ' Typed text is saved only when Btn_Modifier is clicked.
        Ui.Type(_Form, Ui.Find(Of Control)(_Form, "Txt_Observations"), "Envoi groupé")
        Bouton("Btn_Modifier").PerformClick()
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_DEMANDE_FACTURATION WHERE IdDemFact = 1 AND Observations = 'Envoi groupé'"))
    End Sub

    <Fact>
    Public Sub InvoiceRemovedFromTheDetailLeavesTheRequest()
        ' The dialog removes an invoice from request 1, and NbFactures drops from 2 to 1. The
        ' invoice itself stays CARAE, '21' and type F, so three such invoices still exist.
        Ui.WhenDialogShows(Of DetailLot)(
            Sub(d)
                Ui.Find(Of Button)(d, "btnRetirerFacture").PerformClick()
                d.Close()
            End Sub)
        OuvrirDemande(1)
        Bouton("Btn_ViewDetail").PerformClick()
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_FACTURE WHERE CdDemandeFact = 1"))
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_DEMANDE_FACTURATION WHERE IdDemFact = 1 AND NbFactures = 1"))
        Assert.Equal(3L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_FACTURE WHERE CdOrganisme = 'CARAE' AND Annee = '21' AND TypeFacture = 'F'"))
    End Sub

    <Fact>
    Public Sub RequestIsPrintedWithItsInvoices()
        Valider(1)
        Ui.WhenDialogShows(Of Global.Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Editions.PrintEtatDemandeFacturation)(
            Sub(d)
                Ui.Find(Of Button)(d, "btnImprimer").PerformClick()
                d.Close()
            End Sub)
        ' Any file written after this moment counts as the edition, with one second of margin. The
        ' newest of these files is the one that is read.
        Dim avant = Date.Now.AddSeconds(-1)
        Bouton("Btn_Imprimer").PerformClick()
        Dim fichier = New IO.DirectoryInfo(GallaTor.Objets.Editions.BaseEtat.DossierEditions).GetFiles("*", IO.SearchOption.AllDirectories).Where(Function(f) f.LastWriteTime >= avant).OrderByDescending(Function(f) f.LastWriteTime).First
        Dim html = IO.File.ReadAllText(fichier.FullName)
        Assert.Contains("Demande de facturation n° CARAE-21-0001", html)
        Assert.Contains("EARL A", html)
        ' Printing also records the transmission mode 'P'.
        Assert.Equal("P", Db.Scalar("SELECT ModeTransmission FROM dbo.FAC_DEMANDE_FACTURATION WHERE IdDemFact = 1"))
    End Sub

    <Fact>
    Public Sub TitlesAreEnteredWithF5AndCounted()
        ' After 700 is typed in row 0 and F5 is pressed, the assertions expect titles 700 and 701
        ' with the same date on the two invoices. They also expect NbTitres to be 2.
        Valider(1)
        Ui.WhenDialogShows(Of DetailTitres)(
            Sub(d)
                Dim g = Ui.Find(Of DataGridView)(d, "dGrid_Factures")
                g.CurrentCell = g.Rows(0).Cells("Col_LibelleNumeroTitre")
                g.BeginEdit(True)
                g.EditingControl.Text = "700"
                g.EndEdit()
                g.Rows(0).Cells("Col_DateTitre").Value = New Date(2021, 2, 10)
                Ui.Raise(g, "OnKeyDown", New KeyEventArgs(Keys.F5))
                ' Leaving the grid writes what the next row's editor shows.
                g.EndEdit()
                Ui.Find(Of Button)(d, "Btn_Valider").PerformClick()
            End Sub)
        Bouton("Btn_MajTitres").PerformClick()
        Assert.Equal(2L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_FACTURE f JOIN dbo.FAC_MUSE_TITRE t ON t.IdMuseTitre = f.CdMuseTitre WHERE f.CdDemandeFact = 1 AND t.DtTitre = '10/02/2021' AND t.NumeroTitre IN (700, 701)"))
        Assert.Equal(2, Db.Scalar("SELECT NbTitres FROM dbo.FAC_DEMANDE_FACTURATION WHERE IdDemFact = 1"))
    End Sub

    <Fact>
    Public Sub OneF5OnTheTitleYearFillsOneRow()
        ' Invoice 3 is added to request 1, so the dialog has three rows. A single F5 on the year
        ' cell gives 700 and 701 only, so the third invoice is left without a title.
        Db.Execute("UPDATE dbo.FAC_FACTURE SET CdDemandeFact = 1 WHERE IdFacture = 3")
        Valider(1)
        Ui.WhenDialogShows(Of DetailTitres)(
            Sub(d)
                Dim g = Ui.Find(Of DataGridView)(d, "dGrid_Factures")
                g.Rows(0).Cells("Col_LibelleNumeroTitre").Value = "700"
                g.Rows(0).Cells("Col_DateTitre").Value = New Date(2021, 2, 10)
                g.CurrentCell = g.Rows(0).Cells("Col_LibelleAnneeTitre")
                g.BeginEdit(True)
                Ui.Press(g, Keys.F5)
                Ui.Find(Of Button)(d, "Btn_Valider").PerformClick()
            End Sub)
        Bouton("Btn_MajTitres").PerformClick()
        Assert.Equal("700,701", Db.Scalar("SELECT string_agg(t.NumeroTitre::text, ',' ORDER BY t.NumeroTitre) FROM dbo.FAC_FACTURE f JOIN dbo.FAC_MUSE_TITRE t ON t.IdMuseTitre = f.CdMuseTitre WHERE f.CdDemandeFact = 1"))
    End Sub

    <Fact>
    Public Sub TitlesOfEqualTotalsAreListedByTiersNumber()
        ' Invoice 3 now totals 60, like invoice 2. The expected order lists the two 60 totals
        ' before the 120. Between them, GAEC B (tiers 00000002) comes before SCEA C (tiers
        ' 00000003).
        Db.Execute("UPDATE dbo.FAC_FACTURE SET CdDemandeFact = 1, NetTTC = 60 WHERE IdFacture = 3")
        Valider(1)
        Dim noms As String() = Nothing
        Ui.WhenDialogShows(Of DetailTitres)(
            Sub(d)
                noms = Ui.Find(Of DataGridView)(d, "dGrid_Factures").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Col_EditFormGrid_Nom").Value)).ToArray
                d.Close()
            End Sub)
        Bouton("Btn_MajTitres").PerformClick()
        Assert.Equal({"GAEC B", "SCEA C", "EARL A"}, noms)
    End Sub

    <Fact>
    Public Sub TitleCopiesArePrintedOnceAndRecorded()
        ' Two rounds print the same two titled invoices. The history must still hold just 2 rows,
        ' so the second print adds no record.
        Valider(1)
        Titrer()
        Dim imprimes = 0
        ' Each round registers its own dialog handler before the request is opened and the print
        ' button is clicked.
        For tour = 1 To 2
            Ui.WhenDialogShows(Of DetailFactPrint)(
                Sub(d)
                    Dim tous = Ui.Find(Of MultiSelect)(d, "MultiSel_Liste").Controls.OfType(Of LinkLabel).Last
                    Ui.Raise(tous, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(tous.Links(0)))
                    Ui.Find(Of Button)(d, "Btn_Print").PerformClick()
                End Sub)
            OuvrirDemande(1)
            Bouton("Btn_PrintFacSimile").PerformClick()
        Next
        Assert.Equal(2L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_EDI_HISTO WHERE TypeLien = 'FAC' AND CdEdition = 29107"))
    End Sub

    <Fact>
    Public Sub DebitNoticesArePrintedForTitledDirectDebits()
        ' Request 2 is made validated, with due and settlement dates, and invoice 4 gets title 9.
        ' Its debit notice can then be printed and recorded against invoice 4.
        Db.Execute("UPDATE dbo.FAC_DEMANDE_FACTURATION SET DtValidation = '01/02/2021', DtEcheance = '10/02/2021', DtReglement = '15/02/2021' WHERE IdDemFact = 2")
        Db.Execute("INSERT INTO dbo.FAC_MUSE_TITRE (IdMuseTitre, CdOrganisme, AnneeTitre, NumeroTitre, DtTitre) VALUES (9,'CARAE','21',601,'10/02/2021')")
        Db.Execute("UPDATE dbo.FAC_FACTURE SET CdMuseTitre = 9 WHERE IdFacture = 4")
        Relire()
        Ui.WhenDialogShows(Of DetailFactPrint)(
            Sub(d)
                Dim tous = Ui.Find(Of MultiSelect)(d, "MultiSel_Liste").Controls.OfType(Of LinkLabel).Last
                Ui.Raise(tous, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(tous.Links(0)))
                Ui.Find(Of Button)(d, "Btn_Print").PerformClick()
            End Sub)
        OuvrirDemande(2)
        Bouton("Btn_PrintAvisPrel").PerformClick()
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_EDI_HISTO WHERE TypeLien = 'FAC' AND ExtLinkID = 4 AND CdEdition = 29108"))
    End Sub

End Class

''' <summary>GestDemFact: exports of a validated request (Muse: zip and mail; Octagri: zip).</summary>
Public Class ExportDemandeFacturationTests
    Implements IDisposable

    Private ReadOnly _Form As Form
    ''' <summary>
    ''' Each test instance exports into its own new temporary folder.
    ''' </summary>
    Private ReadOnly _Dossier As String = IO.Path.Combine(IO.Path.GetTempPath(), "export-demfact-" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' The field initializer starts the SMTP listener before the constructor body runs.
    ''' </summary>
    Private ReadOnly _Smtp As New SmtpSink

    Public Sub New()
        Db.Reset()
        DonneesFacturation.Inserer()
        ' Both requests are already validated. Request 1 is type F, and request 2 is type O with
        ' invoice 3 switched to O. Newest first, request 2 is on row 0 and request 1 on row 1.
        Db.Execute("INSERT INTO dbo.FAC_DEMANDE_FACTURATION (IdDemFact, CdOrganisme, Annee, NumeroOrdre, TypeFacture, LibelleObjet, DtCreation, DtValidation, NbFactures, TotalTTC) VALUES " &
                   "(1,'CARAE','21',1,'F','Boucles',current_date,current_date,2,180), (2,'CARAE','21',2,'O','Octagri',current_date,current_date,1,12)")
        Db.Execute("UPDATE dbo.FAC_FACTURE SET CdDemandeFact = 1, CodePostal = '67000', Commune = 'Strasbourg' WHERE IdFacture IN (1, 2)")
        Db.Execute("UPDATE dbo.FAC_FACTURE SET CdDemandeFact = 2, TypeFacture = 'O', CodePostal = '67000', Commune = 'Strasbourg' WHERE IdFacture = 3")
        Db.Execute("INSERT INTO dbo.FAC_ARTICLE (CdFacture, Libelle, NombreElement, MontantUnitBrutHT, TauxTva, NetHT, NetTva, NetTTC) VALUES (1,'Boucle',10,10,0.2,100,20,120), (2,'Boucle',5,10,0.2,50,10,60), (3,'Conseil',1,10,0.2,10,2,12)")
        IO.Directory.CreateDirectory(_Dossier)
        ' Both export folders are set to the test folder, so the zips can be found there.
        Dim settings As New Global.Lordaren.Facturation.FacturationUserSettings()
        settings.ExportMuseFolder = _Dossier
        settings.ExportOctagriFolder = _Dossier
        _Form = Ui.Open("GestDemFact")
        Ui.Find(Of AnneeSelector)(_Form, "ctlAnnee").Annee = 2021
        Ui.Find(Of OrganismeSelector)(_Form, "ctlOrganisme").Organisme = Organisme.GetOrganisme("CARAE")
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Form.Dispose()
        _Smtp.Dispose()
    End Sub

    ''' <summary>
    ''' The folder dialog is accepted in advance, then the request on row ligne is opened and
    ''' exported.
    ''' </summary>
    Private Sub Exporter(ligne As Integer)
        Ui.Part(Of BindingSource)(_Form, "dBind_Demandes").Position = ligne
        Ui.Raise(Ui.Find(Of DataGridView)(_Form, "dGrid_DemFact"), "OnDoubleClick", EventArgs.Empty)
        Ui.AcceptFolderDialog()
        Ui.Find(Of Button)(_Form, "Btn_Exporter").PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub MuseExportWritesTheZipAndMailsIt()
        ' Row 1 is request 1. Its CSV line lists the request number, type F, the invoice number
        ' with six digits and the tiers. It then gives the article's quantity, unit price, rate,
        ' HT, TVA and TTC, each with two decimals and a point.
        Exporter(1)
        Dim zip = IO.Directory.GetFiles(_Dossier, "MUSE_CARAE-21-0001_*.zip").Single
        Using archive = IO.Compression.ZipFile.OpenRead(zip)
            Using r As New IO.StreamReader(archive.GetEntry("FACTURES.csv").Open())
                Dim csv = r.ReadToEnd
                Assert.Contains("CARAE-21-0001;F;;;CARAE-21-000001;00000001;Boucle;10.00;10.00;0.20;100.00;20.00;120.00", csv)
            End Using
        End Using
        ' Exactly one mail reaches the sink. Its text names the request and the accounting
        ' address, and the request's transmission mode becomes 'M'.
        Dim mail = _Smtp.Mails.Single
        Assert.Contains("CARAE-21-0001", mail)
        Assert.Contains("comptabilite@localhost", mail)
        Assert.Equal("M", Db.Scalar("SELECT ModeTransmission FROM dbo.FAC_DEMANDE_FACTURATION WHERE IdDemFact = 1"))
    End Sub

    <Fact>
    Public Sub OctagriExportStopsOnATiersWithoutCompany()
        ' Invoice 3's tiers has no IS_TIERS row. The export fails, writes no zip and leaves
        ' ModeTransmission null.
        Exporter(0)
        Assert.Empty(IO.Directory.GetFiles(_Dossier, "OCTAGRI_*.zip"))
        Assert.Contains("a échoué", GallaTor.UI.Core.UserMessage.LastMessage)
        Assert.Equal(DBNull.Value, Db.Scalar("SELECT ModeTransmission FROM dbo.FAC_DEMANDE_FACTURATION WHERE IdDemFact = 2"))
    End Sub

    <Fact>
    Public Sub OctagriExportWritesOneLinePerArticle()
        ' A tiers with company code E3 and a matching company allow the export. The line gives the
        ' request number, the invoice number, the company, the postal data, the article and the
        ' quantity.
        Db.Execute("INSERT INTO dbo.IS_TIERS (IdTiers, TypeTiers, Numero, Nom, CodeOctagri) VALUES (3, 1, '00000003', 'SCEA C', 'E3')")
        Db.Execute("INSERT INTO dbo.OCT_ENTREPRISE (CodeEntreprise, Nom) VALUES ('E3', 'SCEA C')")
        Exporter(0)
        Dim zip = IO.Directory.GetFiles(_Dossier, "OCTAGRI_CARAE-21-0002_*.zip").Single
        Using archive = IO.Compression.ZipFile.OpenRead(zip)
            Using r As New IO.StreamReader(archive.GetEntry("COMMANDES.csv").Open())
                Assert.Contains("CARAE-21-0002;CARAE-21-000003;E3;SCEA C;67000;Strasbourg;Conseil;1.00", r.ReadToEnd)
            End Using
        End Using
        Assert.Equal("O", Db.Scalar("SELECT ModeTransmission FROM dbo.FAC_DEMANDE_FACTURATION WHERE IdDemFact = 2"))
    End Sub

End Class

''' <summary>A local SMTP server that keeps the mails it receives (the tests' sink, on the port of the SmtpPort setting).</summary>
Public NotInheritable Class SmtpSink
    Implements IDisposable

    ''' <summary>
    ''' The listener accepts only local connections, on the port read from the SmtpPort app setting.
    ''' </summary>
    Private ReadOnly _Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, CInt(Configuration.ConfigurationManager.AppSettings("SmtpPort")))
    ''' <summary>
    ''' The queue is filled on the listener thread and read by the test thread, hence a concurrent
    ''' queue.
    ''' </summary>
    Public ReadOnly Property Mails As New Concurrent.ConcurrentQueue(Of String)

    ''' <summary>
    ''' Listening starts before the thread runs. The thread is a background thread, so it does not
    ''' keep the process alive.
    ''' </summary>
    Public Sub New()
        _Listener.Start()
        Dim t As New Threading.Thread(AddressOf Ecouter) With {.IsBackground = True}
        t.Start()
    End Sub

    ''' <summary>
    ''' Clients are served one at a time. Each one gets the 220 greeting and then a reply to every
    ''' line it sends: DATA reads the message up to a lone ".", queues it and answers 250. QUIT
    ''' answers 221 and closes the connection, and every other command gets 250. Once Stop is
    ''' called, the blocked accept throws, the filter catches that, and the thread ends.
    ''' </summary>
    Private Sub Ecouter()
        Try
            Do
                Using client = _Listener.AcceptTcpClient(), stream = client.GetStream(),
                      r As New IO.StreamReader(stream), w As New IO.StreamWriter(stream) With {.AutoFlush = True, .NewLine = vbCrLf}
                    ' An SMTP client waits for this greeting before it sends its first command.
                    w.WriteLine("220 localhost")
                    Do
                        Dim l = r.ReadLine()
                        If l Is Nothing Then Exit Do
                        ' Commands are compared in upper case, so "data" and "DATA" are treated
                        ' the same.
                        Dim cmd = l.ToUpperInvariant
                        If cmd.StartsWith("DATA") Then
                            w.WriteLine("354 go")
                            Dim sb As New Text.StringBuilder
                            Do
                                Dim d = r.ReadLine()
                                ' The message ends on a line holding only ".". A null line means
                                ' the client has closed the connection. Body lines are kept
                                ' exactly as received.
                                If d Is Nothing OrElse d = "." Then Exit Do
                                sb.AppendLine(d)
                            Loop
                            Mails.Enqueue(sb.ToString)
                            w.WriteLine("250 ok")
                        ElseIf cmd.StartsWith("QUIT") Then
                            w.WriteLine("221 bye")
                            Exit Do
                        Else
                            w.WriteLine("250 ok")
                        End If
                    Loop
                End Using
            Loop
        Catch ex As Exception When TypeOf ex Is Net.Sockets.SocketException OrElse TypeOf ex Is ObjectDisposedException OrElse TypeOf ex Is IO.IOException OrElse TypeOf ex Is InvalidOperationException
        End Try
    End Sub

    ''' <summary>
    ''' Stopping the listener unblocks AcceptTcpClient with an exception, which ends the listening
    ''' thread.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        _Listener.Stop()
    End Sub

End Class
