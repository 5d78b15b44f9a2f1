Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Compta
Imports Lordaren.InterServices.Objets
Imports Xunit

''' <summary>
''' Slips of 2021 (ledger CAR unless said): 1 (cheques, 2 titled payments: 120 € and 60 €), 2 (a payment without title:
''' not listed), 3 (transfers: not listed), 4 (cash, archived, 60 €); one of EDE67 (ledger CAB), one of 2020.
''' </summary>
Public Module DonneesBordereaux

    ''' <summary>
    ''' Seeds rows with explicit ids that the tests refer to by number, so each insert must come
    ''' after the rows it points to: types, complements and invoices first, then titles, then slips,
    ''' then the payments that name their slip.
    ''' </summary>
    Public Sub Inserer()
        ' Type 50 belongs to CARAE and type 51 to EDE67, so slip 5, which uses type 51, falls
        ' under the other ledger.
        Db.Execute("INSERT INTO dbo.FAC_TYPE_COTISATION (IdTypeCotisation, CdOrganisme, CdCampagne, Espece, Libelle) VALUES (50,'CARAE','21','BO','Cotisation bovine 2021'), (51,'EDE67','21','BO','Cotisation EDE 2021')")
        ' Each complement ties one invoice to its contribution type; complement 4 is the only one
        ' under EDE67 and type 51.
        Db.Execute("INSERT INTO dbo.FAC_COMPL_COTISATION (IdComplCotisation, CdOrganisme, CdTypeCotisation, Annee, NumeroTiers, DtCreation) VALUES " &
                   "(1,'CARAE',50,'21','00000001',now()), (2,'CARAE',50,'21','00000002',now()), (3,'CARAE',50,'21','00000003',now()), (4,'EDE67',51,'21','00000004',now())")
        ' The TTC amounts of invoices 1 and 2 (120 and 60) equal the payments made on them, so
        ' slip 1 totals 120 + 60 = 180.
        Db.Execute("INSERT INTO dbo.FAC_FACTURE (IdFacture, CdOrganisme, Annee, CdComplCotisation, TypeFacture, TypeTiers, NumTiers, Destinataire1, NetHT, NetTva, NetTTC, DtCreation) VALUES " &
                   "(1,'CARAE','21',1,'F',1,'00000001','EARL A',100,20,120,now()), (2,'CARAE','21',2,'F',1,'00000002','GAEC B',50,10,60,now()), " &
                   "(3,'CARAE','21',3,'F',1,'00000003','SCEA C',10,2,12,now()), (4,'EDE67','21',4,'F',1,'00000004','EARL D',10,2,12,now())")
        ' Title ids are made equal to invoice ids 1, 2 and 4, and no title 3 exists, so invoice 3
        ' and its slip 2 keep no title.
        Db.Execute("INSERT INTO dbo.FAC_MUSE_TITRE (IdMuseTitre, CdOrganisme, AnneeTitre, NumeroTitre, DtTitre) VALUES (1,'CARAE','21',501,'10/04/2021'), (2,'CARAE','21',502,'10/04/2021'), (4,'EDE67','21',601,'10/04/2021')")
        ' Works only because each title id equals its invoice id; invoice 3 is left with no
        ' CdMuseTitre.
        Db.Execute("UPDATE dbo.FAC_FACTURE SET CdMuseTitre = IdFacture WHERE IdFacture IN (1, 2, 4)")
        ' Slip 4 alone has DtEncaissementCompta and a user set, so it starts archived. Slip 2 has
        ' no title, slip 3 is of type V, slip 5 is under EDE67 and slip 6 is of 2020. Numbering
        ' restarts per organism and year, so slips 5 and 6 are also number 1.
        Db.Execute("INSERT INTO dbo.FAC_BORDEREAU (IdBordereau, CdOrganisme, AnneeCompta, NumeroOrdre, CdTypeCotisation, TypeBordereau, ModeTri, DtEmission, DtValidation, NbPaiements, Total, NbTitres, DtEncaissementCompta, UserEncaissementCompta) VALUES " &
                   "(1,'CARAE','21',1,50,'C','T','01/03/2021','02/03/2021',2,180,2,NULL,NULL), (2,'CARAE','21',2,50,'C','T','01/03/2021','02/03/2021',1,12,0,NULL,NULL), " &
                   "(3,'CARAE','21',3,50,'V','T','01/03/2021','02/03/2021',1,120,1,NULL,NULL), (4,'CARAE','21',4,50,'E','T','01/03/2021','02/03/2021',1,60,1,'20/04/2021','Compta'), " &
                   "(5,'EDE67','21',1,51,'C','T','01/03/2021','02/03/2021',1,12,1,NULL,NULL), (6,'CARAE','20',1,50,'C','T','01/03/2020','02/03/2020',1,120,1,NULL,NULL)")
        ' Moves the serial past the explicit ids so a slip saved by a test gets id 7 or later
        ' instead of colliding with id 6.
        Db.Execute("SELECT setval(pg_get_serial_sequence('dbo.fac_bordereau', 'idbordereau'), 6)")
        ' Payments 4 and 5 reuse invoices 1 and 2 under slips 3 and 4. Payment 7 belongs to the
        ' 2020 slip. All seven carry a DtValidation.
        Db.Execute("INSERT INTO dbo.FAC_PAIEMENT (IdPaiement, CdFacture, DtPaiement, MontantPaye, CdTypePaiement, DtValidation, CdBordereau) VALUES " &
                   "(1,1,'01/02/2021',120,'C','02/03/2021',1), (2,2,'02/02/2021',60,'C','02/03/2021',1), (3,3,'03/02/2021',12,'C','02/03/2021',2), " &
                   "(4,1,'04/02/2021',120,'V','02/03/2021',3), (5,2,'05/02/2021',60,'E','02/03/2021',4), (6,4,'06/02/2021',12,'C','02/03/2021',5), (7,1,'07/02/2020',120,'C','02/03/2020',6)")
        ' Same reason as for the slips: new payments must not reuse ids 1 to 7.
        Db.Execute("SELECT setval(pg_get_serial_sequence('dbo.fac_paiement', 'idpaiement'), 7)")
    End Sub

End Module

''' <summary>EncaisBordereaux: the slips of a year and ledger whose titles are complete, and their encaissement.</summary>
Public Class EncaisBordereauxTests
    Implements IDisposable

    Private ReadOnly _Form As Form
    ''' <summary>
    ''' A fresh temporary folder per test instance, so the export test finds only its own file and
    ''' the archived-slip test can expect the folder to be empty.
    ''' </summary>
    Private ReadOnly _Dossier As String = IO.Path.Combine(IO.Path.GetTempPath(), "encais-" & Guid.NewGuid.ToString("N"))

    ''' <summary>
    ''' The database is reset and seeded before the form opens, so the list loads this fixture. The
    ''' list is filled by setting the year, and DoEvents lets that reload finish before a test reads
    ''' the grid.
    ''' </summary>
    Public Sub New()
        Db.Reset()
        DonneesBordereaux.Inserer()
        IO.Directory.CreateDirectory(_Dossier)
        Dim settings As New Global.Lordaren.Facturation.FacturationUserSettings()
        settings.ImportMuseFolder = _Dossier
        _Form = Ui.Open("EncaisBordereaux")
        Ui.Find(Of AnneeSelector)(_Form, "ctlAnnee").Annee = 2021
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Form.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the formatted slip numbers in grid order. With the fixture this is {"0004","0001"}:
    ''' slip 2 has no title, slip 3 is of type V, slip 5 belongs to the other ledger and slip 6 to
    ''' 2020.
    ''' </summary>
    Private Function Numeros() As String()
        Return Ui.Find(Of DataGridView)(_Form, "dGrid_Bordereaux").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colLibNumOrdre").FormattedValue)).ToArray
    End Function

    ''' <summary>Double-clicks the slip of that number in the list.</summary>
    Private Sub Choisir(numero As String)
        ' Makes the row of that number current through the binding source, which is the slip the
        ' raised double-click then opens.
        Ui.Part(Of BindingSource)(_Form, "dBindBordereaux").Position = Array.IndexOf(Numeros(), numero)
        Ui.Raise(Ui.Find(Of DataGridView)(_Form, "dGrid_Bordereaux"), "OnDoubleClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The assertion is needed because Button.PerformClick does nothing on a hidden or disabled
    ''' button, which would otherwise pass silently.
    ''' </summary>
    Private Sub Cliquer(name As String)
        Dim b = Ui.Find(Of Button)(_Form, name)
        Assert.True(b.Visible AndAlso b.Enabled, name & " n'est pas actif.")
        b.PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub SlipsOfTheYearAndLedgerAreListedWithTheirTotals()
        ' Both the ledger CAR and the year 2021 come from the constructor. Sum 180 + 60 = 240 and
        ' payments 2 + 1 = 3 come from slips 1 and 4.
        Assert.Equal({"0004", "0001"}, Numeros())
        ' "C2" uses the current culture, so the expected text follows the machine's currency
        ' format, as the form's own display does.
        Assert.Equal(240D.ToString("C2"), Ui.Part(Of Control)(_Form, "txtSommeTotale").Text)
        Assert.Equal(3D, Ui.Part(Of LabeledDecimalTextBox)(_Form, "txtNbPaiements").Value)
        ' Ledger CAB leaves only slip 5, whose number is also 0001 and whose total is 12.
        Ui.Find(Of Global.Lordaren.Facturation.Winforms.KryptonToolkit.Controls.ComptabiliteSelector)(_Form, "ctlComptabilite").Comptabilite = Comptabilite.GetComptabilite("CAB")
        Application.DoEvents()
        Assert.Equal({"0001"}, Numeros())
        Assert.Equal(12D.ToString("C2"), Ui.Part(Of Control)(_Form, "txtSommeTotale").Text)
    End Sub

    <Fact>
    Public Sub ChosenSlipIsShown()
        Choisir("0001")
        ' The labelled control wraps a single TextBox, which holds the shown text.
        Assert.Equal("Cotisation bovine 2021", Ui.Find(Of Control)(_Form, "txtTypeCotisation").Controls.OfType(Of TextBox).Single.Text)
        Assert.Equal("Chèque", Ui.Find(Of Control)(_Form, "txtModePaiement").Controls.OfType(Of TextBox).Single.Text)
        ' Slip 1 has no encaissement date, so archiving is offered and unarchiving is not.
        Assert.True(Ui.Find(Of Button)(_Form, "Btn_Archiver").Enabled)
        Assert.False(Ui.Find(Of Button)(_Form, "Btn_OterArchivage").Enabled)
    End Sub

    <Fact>
    Public Sub ExportWritesTheEncaissementsAndArchivesTheSlip()
        Choisir("0001")
        ' The folder dialog is answered in advance because the export click shows it modally.
        Ui.AcceptFolderDialog()
        Cliquer("Btn_ExporterMuse")
        ' Single fails on zero or several files, so exactly one export for slip 1 must exist.
        Dim fichier = IO.Directory.GetFiles(_Dossier, "MUSE_ENCAIS_CARAE-21-0001_*.csv").Single
        Dim csv = IO.File.ReadAllText(fichier)
        ' This is the line of payment 1. It carries the slip label, year, title 501 and its date,
        ' the tiers number and addressee, the payment date, the type and the amount with a point
        ' and two decimals.
        Assert.Contains("CARAE-21-0001;21;501;10/04/2021;00000001;EARL A;01/02/2021;C;120.00", csv)
        Assert.Contains(";502;", csv)
        ' Exporting also archives: the slip gets a date and the user "Facturation".
        Assert.Equal("Facturation", Db.Scalar("SELECT UserEncaissementCompta FROM dbo.FAC_BORDEREAU WHERE IdBordereau = 1 AND DtEncaissementCompta IS NOT NULL"))
        ' Row 1 is slip 0001, because 0004 stays first after the list reloads.
        Assert.NotNull(Ui.Find(Of DataGridView)(_Form, "dGrid_Bordereaux").Rows(1).Cells("colIconeEncaissementCompta").Value)
    End Sub

    <Fact>
    Public Sub ArchivedSlipExportsNothing()
        ' Slip 4 already has an encaissement date, so the export writes no file and leaves a
        ' message instead.
        Choisir("0004")
        Ui.AcceptFolderDialog()
        Cliquer("Btn_ExporterMuse")
        Assert.Empty(IO.Directory.GetFiles(_Dossier))
        Assert.Contains("déjà encaissé", GallaTor.UI.Core.UserMessage.LastMessage)
    End Sub

    <Fact>
    Public Sub SlipIsArchivedThenUnarchived()
        Choisir("0001")
        Cliquer("Btn_Archiver")
        Assert.Equal("Facturation", Db.Scalar("SELECT UserEncaissementCompta FROM dbo.FAC_BORDEREAU WHERE IdBordereau = 1 AND DtEncaissementCompta IS NOT NULL"))
        Cliquer("Btn_OterArchivage")
        ' Unarchiving clears the date but stores an empty string as the user, not NULL.
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_BORDEREAU WHERE IdBordereau = 1 AND DtEncaissementCompta IS NULL AND UserEncaissementCompta = ''"))
        Assert.True(Ui.Find(Of Button)(_Form, "Btn_Archiver").Enabled)
    End Sub

    <Fact>
    Public Sub DetailAndTitlesOfTheSlipAreShown()
        ' These values are filled inside the modal dialogs' callbacks. The starting values -1 and
        ' Nothing make the assertions fail if a dialog never shows.
        Dim factures As Integer = -1, titres As String() = Nothing, lectureSeule As Boolean, facture As String = Nothing
        ' The handler must be registered before the click that opens the modal dialog.
        Ui.WhenDialogShows(Of DetailLot)(
            Sub(d)
                factures = Ui.Find(Of DataGridView)(d, "dGrid_Factures").Rows.Count
                d.Close()
            End Sub)
        Choisir("0001")
        Cliquer("Btn_ViewDetail")
        ' Slip 1 holds payments 1 and 2, one on each of invoices 1 and 2.
        Assert.Equal(2, factures)
        ' The list reloads the slip after its detail, which clears the slip shown.
        Choisir("0001")
        Ui.WhenDialogShows(Of DetailTitres)(
            Sub(d)
                ' The grid is nested, so the search covers all child controls.
                Dim g = d.Controls.Find("dGrid_Factures", True).OfType(Of DataGridView).Single
                ' The titles are sorted so that the assertion does not depend on the grid's row
                ' order.
                titres = g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Col_LibelleNumeroTitre").FormattedValue)).OrderBy(Function(t) t).ToArray
                lectureSeule = g.Columns("Col_LibelleNumeroTitre").ReadOnly
                ' An invoice of the titles opens with the program's services.
                Ui.WhenDialogShows(Of Global.Lordaren.Facturation.Winforms.KryptonToolkit.Forms.MajFacture)(
                    Sub(m)
                        facture = m.Text
                        m.Close()
                    End Sub)
                ' The nested handler is registered first, so the invoice dialog opened from the
                ' titles dialog is caught and closed.
                Ui.Find(Of Button)(d, "Btn_ViewDetail").PerformClick()
                d.Close()
            End Sub)
        Cliquer("Btn_MajTitres")
        Assert.Equal({"501", "502"}, titres)
        Assert.True(lectureSeule)
        ' Only checks that the invoice dialog opened and had a caption.
        Assert.NotNull(facture)
    End Sub

    <Fact>
    Public Sub SlipIsPrintedWithItsPayments()
        ' The slip is loaded through the same collection method the list uses, then slip 1 is
        ' picked out of it.
        Dim bord = BordereauCollection.LoadTitresCompletes(New GallaTor.Objets.References.Annee(2021), Comptabilite.GetComptabilite("CAR"), True, False, Nothing).Single(Function(b) b.IdBordereau = 1)
        Ui.WhenDialogShows(Of Global.Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Editions.PrintEtatBordereau)(
            Sub(d)
                Ui.Find(Of Button)(d, "btnImprimer").PerformClick()
                d.Close()
            End Sub)
        ' One second is taken off so that a file written within the same second as this timestamp
        ' still passes the >= filter.
        Dim avant = Date.Now.AddSeconds(-1)
        ' As the slip control opens it.
        Using f As New Global.Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Editions.PrintEtatBordereau(Global.Lordaren.Facturation.Winforms.KryptonToolkit.Program.BuildServices())
            f.Init(bord, "Facturation - Cotisation - Impression d'un bordereau")
            f.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.CenterParent, _Form)
        End Using
        ' The newest slip edition is found by its write time, since the editions folder may hold
        ' older files; Single fails if none or several match.
        Dim fichier = New IO.DirectoryInfo(GallaTor.Objets.Editions.BaseEtat.DossierEditions).GetFiles("*_BordereauEtat*", IO.SearchOption.AllDirectories).Where(Function(x) x.LastWriteTime >= avant).Single
        Dim html = IO.File.ReadAllText(fichier.FullName)
        Assert.Contains("Bordereau n° CARAE-21-0001", html)
        Assert.Contains("Nombre de paiements : 2", html)
        ' The addressee of payment 1 must come before that of payment 2 in the printed list.
        Assert.True(html.IndexOf("EARL A", StringComparison.Ordinal) < html.IndexOf("GAEC B", StringComparison.Ordinal))
    End Sub

End Class

''' <summary>The rules of a slip: the payments it takes in, its numbering, its deletion.</summary>
Public Class BordereauTests

    Public Sub New()
        Db.Reset()
        DonneesBordereaux.Inserer()
    End Sub

    <Fact>
    Public Sub NewSlipTakesTheFreePaymentsOfItsModeAndTypeAndIsNumberedNext()
        ' Adds unassigned payments. Payment 10 is on invoice 3, which has no title; payment 11 is
        ' a cheque on invoice 2. Payment 12 is of type E, and payment 13 is on invoice 4 of type
        ' 51, so neither should be taken.
        Db.Execute("INSERT INTO dbo.FAC_PAIEMENT (IdPaiement, CdFacture, DtPaiement, MontantPaye, CdTypePaiement) VALUES (10,3,'10/03/2021',5,'C'), (11,2,'11/03/2021',7,'C'), (12,1,'12/03/2021',9,'E'), (13,4,'12/03/2021',9,'C')")
        Dim b As New Bordereau With {.Organisme = Organisme.GetOrganisme("CARAE"), .CodeAnnee = "21", .TypeBordereau = "C", .ModeTri = "T",
                                     .CodeTypeCotisation = 50, .DateEmission = DateOnly.FromDateTime(Date.Today)}
        ' With argument 1 only payment 11, the one with a title, is loaded.
        Assert.True(b.ChargerPaiements(1))
        Assert.Equal({11}, b.Paiements.Select(Function(p) p.IdPaiement).ToArray)
        ' With -1, payment 10 joins, so the slip holds 2 payments totalling 5 + 7 = 12, of which 1
        ' has a title.
        Assert.True(b.ChargerPaiements(-1))
        Assert.True(b.SaveToDatabase())
        b.CalculerTotaux()
        ' CARAE already has slips 1 to 4 in 2021, so the next number is 5.
        Assert.Equal(5, b.NumeroOrdre)
        Assert.Equal(2, b.NombrePaiements)
        Assert.Equal(12D, b.MontantTotal)
        Assert.Equal(1, b.NombreTitresRenseignes)
        ' Saving links both payments to the new slip and sets their validation date.
        Assert.Equal(2L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_PAIEMENT WHERE CdBordereau = @p0 AND DtValidation IS NOT NULL", b.IdBordereau))
        ' Once saved, no free payment of this mode and type remains, so loading returns False.
        Assert.False(b.ChargerPaiements(-1))
    End Sub

    <Fact>
    Public Sub DeletedSlipFreesItsPaymentsButAValidatedOneStays()
        ' Slip 2 is loaded with its payment 3 and has a validation date.
        Dim b = BordereauCollection.LoadTitresCompletes(New GallaTor.Objets.References.Annee(2021), Comptabilite.GetComptabilite("CAR"), True, True, Nothing).Single(Function(x) x.IdBordereau = 2)
        ' A validated slip refuses deletion until OterValidationBordereau removes its validation.
        Assert.False(b.Delete())
        Assert.True(b.OterValidationBordereau())
        Assert.True(b.Delete())
        ' The deletion reaches the database only on save, which also unlinks payment 3 and clears
        ' its validation.
        Assert.True(b.SaveToDatabase())
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_BORDEREAU WHERE IdBordereau = 2"))
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_PAIEMENT WHERE IdPaiement = 3 AND CdBordereau IS NULL AND DtValidation IS NULL"))
    End Sub

End Class
