Imports System.IO
Imports GallaTor.UI.Core
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Controls
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Editions
Imports Lordaren.InterServices.Objets
Imports Lordaren.Winforms.KryptonToolkit.Controls
Imports Xunit

''' <summary>
''' Titles of 2021 in Muse: CARAE (ledger CAR) titles 501 and 502 (invoices 2 and 1), CAIAE (ledger CAI) title 601
''' (invoice 3), all synchronised, each still owed in full; Octagri invoices of 2024 (4: Boucles, 5: Conseil).
''' </summary>
Public Module DonneesMuse

    ''' <summary>
    ''' Every invoice is tied to its title by the title's id, not its number: invoice 1 to title 8
    ''' (502), invoice 2 to title 7 (501) and invoice 3 to title 9 (601). Invoices 4 and 5 have no
    ''' title and carry an OctagriCleRdo key instead.
    ''' </summary>
    Public Sub Inserer()
        ' The reset comes first because every row below uses a fixed id, and a second run on a
        ' dirty database would collide on those ids.
        Db.Reset()
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_PRESTATION (CdOrganisme, IdCategorie, LibelleCategorie) VALUES ('CARAE','IDE','Identification')")
        ' Prestation ids 1 and 2 are the values of the invoices' CdPrestation and of the
        ' prestation argument of Chercher. So prestation 1 selects invoice 4 and not invoice 5.
        Db.Execute("INSERT INTO dbo.FAC_PRESTATIONS (IdPrestation, CdOrganisme, CdCategorie, CodePrestation, LibellePrestation, DtDebValidite) VALUES (1,'CARAE','IDE','BOUCLES','Boucles','01/01/2000'), (2,'CARAE','IDE','CONSEIL','Conseil','01/01/2000')")
        ' Each title's TotalTTC equals the NetTTC of its invoice, and its ResteAPayer equals that
        ' total. Year '21' with number 501 is what the remains files write as lettrage T21-000501.
        ' The synchronised flag of 1 is what the VelbeTro test sees drop to 0.
        Db.Execute("INSERT INTO dbo.FAC_MUSE_TITRE (IdMuseTitre, CdOrganisme, AnneeTitre, NumeroTitre, DtTitre, TypeFacture, TotalTTC, ResteAPayer, IndicateurSynchroMuse, NatureTiers, CodeTiers) VALUES " &
                   "(7,'CARAE','21',501,'10/02/2021','F',60,60,1,'C','00000002'), (8,'CARAE','21',502,'10/02/2021','F',120,120,1,'C','00000001'), " &
                   "(9,'CAIAE','21',601,'10/02/2021','F',12,12,1,'C','00000003')")
        ' Statut 'EF' with ResteAPayer equal to NetTTC is the unpaid state that Paiements reports
        ' as "EF 0.00 60.00 0". Among the 2021 invoices, only invoice 1 has a NumDetenteur, which
        ' is the one the IPG search keeps.
        Db.Execute("INSERT INTO dbo.FAC_FACTURE (IdFacture, CdOrganisme, Annee, CdPrestation, TypeFacture, Statut, TypeTiers, NumTiers, NumDetenteur, Destinataire1, NetHT, NetTva, NetTTC, ResteAPayer, DtCreation, DtMiseEnFact, CdMuseTitre, OctagriCleRdo) VALUES " &
                   "(1,'CARAE','21',1,'F','EF',1,'00000001','67000001','EARL A',100,20,120,120,now(),'10/02/2021',8,NULL), " &
                   "(2,'CARAE','21',2,'F','EF',1,'00000002',NULL,'GAEC B',50,10,60,60,now(),'10/02/2021',7,NULL), " &
                   "(3,'CAIAE','21',NULL,'F','EF',1,'00000003',NULL,'SCEA C',10,2,12,12,now(),'10/02/2021',9,NULL), " &
                   "(4,'CARAE','24',1,'O','EF',1,'00000004','67000004','EARL D',10,2,12,12,now(),'10/02/2024',NULL,'RDO-4'), " &
                   "(5,'CARAE','24',2,'O','EF',1,'00000005',NULL,'EARL E',20,4,24,24,now(),'10/02/2024',NULL,'RDO-5')")
        ' In PostgreSQL, explicit ids do not advance the serial sequence. Moving it to 10 keeps
        ' invoices created by the screens clear of ids 1 to 5.
        Db.Execute("SELECT setval(pg_get_serial_sequence('dbo.fac_facture', 'idfacture'), 10)")
    End Sub

    ''' <summary>Opens a ValidePaiement screen from the start on CARAE and that year.</summary>
    Public Function OuvrirValidation(ecran As String, annee As Integer) As Form
        ' The data is reseeded before the screen opens, so the screen loads the fresh rows.
        Inserer()
        Dim f = Ui.Open(ecran)
        ' Application.DoEvents below lets the queued window messages run, so the selectors' change
        ' handling ends before the caller searches.
        Ui.Find(Of OrganismeSelector)(f, "ctlOrganisme").Organisme = Organisme.GetOrganisme("CARAE")
        Ui.Find(Of AnneeSelector)(f, "ctlAnnee").Annee = annee
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Searches in that mode (and, on a screen that has one, for that prestation); the invoices found.</summary>
    Public Function Chercher(f As Form, mode As Integer, Optional prestation As Integer = -1) As List(Of Integer)
        ' The mode values used by the tests are 0, -3, -2 and -1. The prestation combo is looked
        ' up through all child controls, and only a screen that has one gets the prestation, which
        ' defaults to -1.
        Ui.Find(Of LabeledComboBox)(f, "cmbModeVisualisation").SelectedValue = mode
        Dim prestations = f.Controls.Find("cmbPrestation", True)
        If prestations.Length > 0 Then DirectCast(prestations(0), LabeledComboBox).SelectedValue = prestation
        Cliquer(f, "Btn_ValiderMode")
        ' The ids come back in binding-source order, which the tests compare exactly, for example
        ' {1, 2}.
        Return Ui.Part(Of BindingSource)(f, "dBind_Paiements").List.Cast(Of Global.Lordaren.Facturation.Objets.Facture).Select(Function(x) x.IdFacture).ToList
    End Function

    ''' <summary>Double-clicks the row of the invoice in the grid of a ValidePaiement screen.</summary>
    Public Sub Basculer(f As Form, idFacture As Integer)
        ' The row is chosen by moving the binding source's position to the invoice before raising
        ' the double-click.
        Dim bind = Ui.Part(Of BindingSource)(f, "dBind_Paiements")
        bind.Position = bind.List.Cast(Of Global.Lordaren.Facturation.Objets.Facture).ToList.FindIndex(Function(x) x.IdFacture = idFacture)
        ' OnDoubleClick is protected, so it is raised by name through Ui.Raise rather than called
        ' directly.
        Ui.Raise(Ui.Find(Of DataGridView)(f, "dGrid_Factures"), "OnDoubleClick", EventArgs.Empty)
    End Sub

    Public Function Paiements(idFacture As Integer) As String
        Return CStr(Db.Scalar("SELECT Statut || ' ' || TotalPaye || ' ' || ResteAPayer || ' ' || (SELECT COUNT(*) FROM dbo.FAC_PAIEMENT WHERE CdFacture = @p0 AND CdTypePaiement = 'T') FROM dbo.FAC_FACTURE WHERE IdFacture = @p0", idFacture))
    End Function

End Module

''' <summary>MajRestesMuse: the Muse remains file confronted with the titles, the chosen actions applied and mailed.</summary>
Public Class MajRestesMuseTests
    Implements IDisposable

    Private ReadOnly _Form As Form
    ''' <summary>
    ''' A Guid in the folder name gives each test instance its own folder, so remains files of
    ''' different tests never share a path.
    ''' </summary>
    Private ReadOnly _Dossier As String = Path.Combine(Path.GetTempPath(), "restes-muse-" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' The sink collects the sent mails. Disposing it early makes sending fail, which
    ''' AMailFailureLeavesEverythingAsItWas relies on.
    ''' </summary>
    Private ReadOnly _Smtp As New SmtpSink

    Public Sub New()
        ' Seeding runs before the form opens, and the folder must exist before ConfronterFichier
        ' writes into it.
        DonneesMuse.Inserer()
        Directory.CreateDirectory(_Dossier)
        _Form = Ui.Open("MajRestesMuse")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Form.Dispose()
        _Smtp.Dispose()
        ' The folder is deleted recursively, together with the remains file written into it.
        Directory.Delete(_Dossier, True)
    End Sub

    Private ReadOnly Property Titres As List(Of Global.Lordaren.Facturation.Objets.TitreMuse)
        Get
            ' The list is read again from the binding source at each access, so it shows the
            ' grid's state after each action.
            Return Ui.Part(Of BindingSource)(_Form, "dBindTitres").List.Cast(Of Global.Lordaren.Facturation.Objets.TitreMuse).ToList
        End Get
    End Property

    ''' <summary>Writes a remains file of those lines (after the header) and confronts it with the titles of the ledger.</summary>
    Private Sub Confronter(compta As String, ParamArray lignes As String())
        ' The expected header is put in front of the given lines, joined by line feeds. One remain
        ' thus makes a two-line file.
        ConfronterFichier(_Form, compta, String.Join(vbLf, {"Comptabilite;Lettrage;NatureTiers;CodeTiers;ResteAPayer"}.Concat(lignes)))
    End Sub

    Private Sub ConfronterFichier(f As Form, compta As String, contenu As String)
        ' The file name is always restes.csv, which the mail test finds again as the attachment
        ' name.
        Dim fichier = Path.Combine(_Dossier, "restes.csv")
        File.WriteAllText(fichier, contenu)
        Ui.Find(Of LabeledOpenFileTextBox)(f, "ctlFichierMuse").Fichier = New FileInfo(fichier)
        ' The file is set first and the ledger second. Only then is the confrontation run.
        Ui.Find(Of ComptabiliteSelector)(f, "ctlComptabilite").Comptabilite = Comptabilite.GetComptabilite(compta)
        Cliquer(f, "btnConfronter")
    End Sub

    ''' <summary>Ticks every title ("Tout sélectionner") and validates them.</summary>
    Private Sub ToutValider()
        ' Single throws unless exactly one link has this text. Its first link is passed in the
        ' event arguments.
        Dim lien = Ui.Find(Of MultiSelect)(_Form, "MultiSel_Liste").Controls.OfType(Of LinkLabel).Single(Function(l) l.Text = "Tout sélectionner")
        Ui.Raise(lien, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(lien.Links(0)))
        Cliquer(_Form, "btnValiderMajTitres")
    End Sub

    <Fact>
    Public Sub RemainsAreConfrontedAppliedAndMailed()
        ' CARA: title 501 has no remain left (settled), 502 still owes 50 of 120 (reminder to launch), 601 (CAI) is not of CARA.
        Confronter("CAR", "CAR;T21-000502;C;00000001;50.00")
        ' Title 501 is missing from the file, so it counts as settled. Title 502 still owes 50 of
        ' 120, so it needs a reminder. Title 601 belongs to the CAI ledger and is not listed.
        Assert.Equal({"T21-000501 Titre soldé", "T21-000502 Impayé : relance à lancer"}, Titres.Select(Function(t) t.Lettrage & " " & t.LibelleAction))

        ToutValider()
        ' Settling title 501 pays invoice 2 with one type 'T' payment of 60.
        Assert.Equal("PA 60.00 0.00 1", Paiements(2))
        Assert.Equal(0D, CDec(Db.Scalar("SELECT ResteAPayer FROM dbo.FAC_MUSE_TITRE WHERE IdMuseTitre = 7")))
        ' Title 8 keeps its remain of 50 and gets reminder level 1, dated today.
        Assert.Equal("50.00 1", CStr(Db.Scalar("SELECT ResteAPayer || ' ' || NiveauRelance FROM dbo.FAC_MUSE_TITRE WHERE IdMuseTitre = 8 AND DtDerniereRelance = current_date")))
        ' Only the remain of the title still owed is stored, linked to title 8.
        Assert.Equal("8 T21-000502 50.00", CStr(Db.Scalar("SELECT CdMuseTitre || ' ' || Lettrage || ' ' || ResteAPayer FROM dbo.FAC_MUSE_RESTE")))
        Assert.Equal(5L, Db.Scalar("SELECT COUNT(*) FROM dbo.IS_COMPTABILITE_SYNC WHERE Systeme = 'MUSE' AND UserSynchro = 'Facturation'"))
        Dim mail = _Smtp.Mails.Single
        Assert.Contains("To: comptabilite@localhost", mail)
        Assert.Contains("filename=restes.csv", mail)
        ' Once validated, the titles leave the list.
        Assert.Empty(Titres)
    End Sub

    <Fact>
    Public Sub ASettledTitleOwedAgainLosesItsPayment()
        ' Title 501 was settled (invoice 2 paid through it); Muse owes it again.
        Db.Execute("UPDATE dbo.FAC_MUSE_TITRE SET ResteAPayer = 0 WHERE IdMuseTitre = 7")
        ' This payment and the update below put invoice 2 in the state that validating a settled
        ' title 501 would have left.
        Db.Execute("INSERT INTO dbo.FAC_PAIEMENT (CdFacture, DtPaiement, MontantPaye, CdTypePaiement) VALUES (2, '01/03/2021', 60, 'T')")
        Db.Execute("UPDATE dbo.FAC_FACTURE SET Statut = 'PA', TotalPaye = 60, ResteAPayer = 0, NbPaiements = 1 WHERE IdFacture = 2")
        Confronter("CAR", "CAR;T21-000501;C;00000002;60.00", "CAR;T21-000502;C;00000001;120.00")
        ' Title 502 still owes its full 120, so it needs no action. Only title 501, owed again, is
        ' listed.
        Assert.Equal({"T21-000501 Impayé : relance à lancer"}, Titres.Select(Function(t) t.Lettrage & " " & t.LibelleAction))
        ToutValider()
        ' The title payment is removed and invoice 2 returns to unpaid.
        Assert.Equal("EF 0.00 60.00 0", Paiements(2))
        Assert.Equal(60D, CDec(Db.Scalar("SELECT ResteAPayer FROM dbo.FAC_MUSE_TITRE WHERE IdMuseTitre = 7")))
    End Sub

    <Fact>
    Public Sub AFileOfAnotherLedgerIsRefused()
        ' No line belongs to the chosen ledger, so the file is refused.
        Confronter("CAR", "GDS;T21-000900;C;00000050;15.00", "GDS;T21-000901;C;00000051;25.00")
        Assert.StartsWith("Un faible nombre de reste", UserMessage.LastMessage)
        Assert.Empty(Titres)
        ' The file box is enabled again so that another file can be chosen.
        Assert.True(Ui.Find(Of LabeledOpenFileTextBox)(_Form, "ctlFichierMuse").TextEnabled)
    End Sub

    <Fact>
    Public Sub AnEmptyOrUnrelatedFileIsRefused()
        ' The content is empty, with not even the header line.
        ConfronterFichier(_Form, "CAR", "")
        Assert.StartsWith("Un faible nombre de reste", UserMessage.LastMessage)
        ' The message is cleared so that the second check cannot pass on the first refusal.
        UserMessage.LastMessage = Nothing
        ConfronterFichier(_Form, "CAR", "Liste des adhérents" & vbLf & "MARTIN;Paul;Strasbourg")
        Assert.StartsWith("Un faible nombre de reste", UserMessage.LastMessage)
        Assert.Empty(Titres)
    End Sub

    <Fact>
    Public Sub ARemainOfAnotherClientCorrectsTheTitleClient()
        ' Muse owes title 502 in full but to client 00000099. The title's client code is replaced,
        ' and no title is left to validate.
        Confronter("CRA", "CAR;T21-000502;C;00000099;120.00", "CAR;T21-000501;C;00000002;60.00")
        Assert.Equal("00000099", Db.Scalar("SELECT CodeTiers FROM dbo.FAC_MUSE_TITRE WHERE IdMuseTitre = 8"))
        Assert.Empty(Titres)
    End Sub

    <Fact>
    Public Sub ARemainOfAnotherClientInCaiaStopsTheAnalysis()
        ' In the CAI ledger a different client stops the whole analysis, and the title keeps its
        ' client 00000003.
        Confronter("CAI", "CAI;T21-000601;C;00000077;12.00", "CAR;T21-000502;C;00000001;120.00")
        Assert.Contains("Le traitement est annul", UserMessage.LastMessage)
        Assert.Equal("00000003", Db.Scalar("SELECT CodeTiers FROM dbo.FAC_MUSE_TITRE WHERE IdMuseTitre = 9"))
        Assert.Empty(Titres)
    End Sub

    <Fact>
    Public Sub ForAVelbeTroUserAMismatchAsksForANewSynchronisation()
        ' The flag is set for every user before a new form is opened, so that form works with the
        ' changed flag.
        Db.Execute("UPDATE dbo.IS_USER SET EstVelbeTro = -1")
        Using f = Ui.Open("MajRestesMuse")
            ConfronterFichier(f, "CAI", "Comptabilite;Lettrage;NatureTiers;CodeTiers;ResteAPayer" & vbLf & "CAI;T21-000601;C;00000077;12.00")
            ' The analysis is blocked: no title is listed for validation.
            Assert.Equal(0, Ui.Part(Of BindingSource)(f, "dBindTitres").Count)
        End Using
        Assert.StartsWith("Effectuez une resynchronisation MUSE", UserMessage.LastMessage)
        ' Title 9 is marked as no longer synchronised.
        Assert.Equal(CShort(0), Db.Scalar("SELECT IndicateurSynchroMuse FROM dbo.FAC_MUSE_TITRE WHERE IdMuseTitre = 9"))
    End Sub

    <Fact>
    Public Sub ARecentTitleIsLeftAside()
        ' Title 501, dated today, is left out. So only title 502 is listed, although 501 is
        ' missing from the file.
        Db.Execute("UPDATE dbo.FAC_MUSE_TITRE SET DtTitre = current_date WHERE IdMuseTitre = 7")
        Confronter("CAR", "CAR;T21-000502;C;00000001;50.00")
        Assert.Equal({"T21-000502"}, Titres.Select(Function(t) t.Lettrage))
    End Sub

    <Fact>
    Public Sub AMailFailureLeavesEverythingAsItWas()
        ' With the sink closed, the mail cannot be sent during validation.
        _Smtp.Dispose()
        Confronter("CAR", "CAR;T21-000502;C;00000001;50.00")
        ToutValider()
        ' No payment, stored remain or synchronisation row is kept after the failed mail.
        Assert.Equal("EF 0.00 60.00 0", Paiements(2))
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_MUSE_RESTE"))
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM dbo.IS_COMPTABILITE_SYNC"))
    End Sub

End Class

''' <summary>ValidePaiementMuse: invoices paid through their Muse title, marked paid or unpaid by hand, and their list.</summary>
Public Class ValidePaiementMuseTests
    Implements IDisposable

    Private ReadOnly _Form As Form

    Public Sub New()
        ' Each test gets a freshly seeded screen on CARAE and the year 2021.
        _Form = OuvrirValidation("ValidePaiementMuse", 2021)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Form.Dispose()
    End Sub

    Private Function Imprimer(tri As String) As String
        ' The print dialog opened by Btn_PrintListe is filled in with the model value ("1" by
        ' tiers, "2" by title) and then printed.
        Commandes.Dans(Of PrintEtatFacturePaiementTitreCollection)(Sub() Cliquer(_Form, "Btn_PrintListe"),
            Sub(d)
                Ui.Find(Of LabeledComboBox)(d, "cmbModele").SelectedValue = tri
                Cliquer(d, "btnImprimer")
            End Sub)
        Dim message = UserMessage.LastMessage
        ' The file path is taken from the last message, starting where the editions folder path
        ' appears in it.
        Return File.ReadAllText(message.Substring(message.IndexOf(GallaTor.Objets.Editions.BaseEtat.DossierEditions, StringComparison.Ordinal)))
    End Function

    <Fact>
    Public Sub UnpaidTitlesAreMarkedPaidThenUnpaid()
        ' Mode 0 finds invoices 1 and 2. Invoice 3 belongs to CAIAE and is not found.
        Assert.Equal({1, 2}, Chercher(_Form, 0))
        Basculer(_Form, 2)
        Assert.Equal("PA 60.00 0.00 1", Paiements(2))
        ' The payment detail names the title number, 501, not the title id 7.
        Assert.Equal("Paiement du titre 501 constaté dans MUSE", Db.Scalar("SELECT Detail FROM dbo.FAC_PAIEMENT WHERE CdFacture = 2"))
        ' A second double-click on the same invoice removes the payment.
        Basculer(_Form, 2)
        Assert.Equal("EF 0.00 60.00 0", Paiements(2))
    End Sub

    <Fact>
    Public Sub TheListPrintsByTiersAndByTitle()
        Chercher(_Form, -2)
        Dim parTiers = Imprimer("1")
        Assert.Contains("CARAE - Liste de factures avec titres - Année 2021", parTiers)
        ' When sorted by tiers, EARL A (invoice 1) comes before GAEC B (invoice 2).
        Assert.True(parTiers.IndexOf("EARL A", StringComparison.Ordinal) < parTiers.IndexOf("GAEC B", StringComparison.Ordinal))
        Dim parTitre = Imprimer("2")
        Assert.True(parTitre.IndexOf("<td>501</td>", StringComparison.Ordinal) < parTitre.IndexOf("<td>502</td>", StringComparison.Ordinal))
        ' The total is 120 for invoice 1 plus 60 for invoice 2, which gives 180.
        Assert.Contains("Nombre de factures : 2 - Total TTC : 180,00 €", parTitre)
    End Sub

    <Fact>
    Public Sub IpgModeKeepsTheUnpaidInvoicesOfAHerd()
        ' Mode -3 keeps only invoice 1, the one with a NumDetenteur.
        Assert.Equal({1}, Chercher(_Form, -3))
    End Sub

    <Fact>
    Public Sub NothingFoundUnlocksTheCriteria()
        ' Mode -1 finds none of the seeded invoices.
        Assert.Empty(Chercher(_Form, -1))
        Assert.StartsWith("La recherche s'est termin", UserMessage.LastMessage)
        ' After an empty result, the search button can be used again.
        Assert.True(Ui.Find(Of Button)(_Form, "Btn_ValiderMode").Enabled)
    End Sub

    <Fact>
    Public Sub APaymentInASlipStays()
        Chercher(_Form, 0)
        Basculer(_Form, 2)
        ' The payment is placed in a slip, with a validation date and a CdBordereau, so the second
        ' double-click must leave it.
        Db.Execute("UPDATE dbo.FAC_PAIEMENT SET DtValidation = current_date, CdBordereau = 1")
        Basculer(_Form, 2)
        Assert.Equal("PA 60.00 0.00 1", Paiements(2))
    End Sub

    <Fact>
    Public Sub TheLastMuseSynchronisationIsShown()
        Db.Execute("INSERT INTO dbo.IS_COMPTABILITE_SYNC (CdComptabilite, Systeme, DtSynchro, UserSynchro) VALUES ('CAR', 'MUSE', '03/04/2021 10:30', 'Facturation')")
        ' The year and the organisme are moved away and back, so that the screen reads the last
        ' synchronisation again.
        Ui.Find(Of AnneeSelector)(_Form, "ctlAnnee").Annee = 2020
        Ui.Find(Of OrganismeSelector)(_Form, "ctlOrganisme").Organisme = Organisme.GetOrganisme("CRAEL")
        Ui.Find(Of OrganismeSelector)(_Form, "ctlOrganisme").Organisme = Organisme.GetOrganisme("CARAE")
        Assert.Equal("Facturation", Ui.Find(Of Control)(_Form, "txtUserMajRestes").Text)
        Assert.StartsWith("03/04/2021", Ui.Find(Of Control)(_Form, "txtDtDernMajRestes").Text)
    End Sub

End Class

''' <summary>ValidePaiementQualiac: Octagri invoices paid in Qualiac, by prestation, marked paid or unpaid by hand.</summary>
Public Class ValidePaiementQualiacTests
    Implements IDisposable

    Private ReadOnly _Form As Form

    Public Sub New()
        _Form = OuvrirValidation("ValidePaiementQualiac", 2024)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Form.Dispose()
    End Sub

    <Fact>
    Public Sub OctagriInvoicesAreMarkedPaidThenUnpaid()
        ' Prestation 1 keeps invoice 4 only, because invoice 5 is of prestation 2.
        Assert.Equal({4}, Chercher(_Form, 0, 1))
        ' On this screen the list cannot be printed.
        Assert.False(Ui.Find(Of Button)(_Form, "Btn_PrintListe").Enabled)
        Basculer(_Form, 4)
        Assert.Equal("PA 12.00 0.00 1", Paiements(4))
        ' The payment detail names the Octagri key RDO-4, not a title.
        Assert.Equal("Paiement de la commande RDO-4 constaté dans QUALIAC", Db.Scalar("SELECT Detail FROM dbo.FAC_PAIEMENT WHERE CdFacture = 4"))
        Basculer(_Form, 4)
        Assert.Equal("EF 0.00 12.00 0", Paiements(4))
    End Sub

    <Fact>
    Public Sub TheScreenOpensOnTheUnpaidInvoicesOfAllPrestations()
        ' Validating without choosing a mode or a prestation lists both Octagri invoices.
        Cliquer(_Form, "Btn_ValiderMode")
        Assert.Equal({4, 5}, Ui.Part(Of BindingSource)(_Form, "dBind_Paiements").List.Cast(Of Global.Lordaren.Facturation.Objets.Facture).Select(Function(x) x.IdFacture))
    End Sub

End Class
