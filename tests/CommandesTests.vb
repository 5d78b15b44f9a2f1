Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Commandes
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Editions
Imports Xunit

''' <summary>CdeCoursGeneric, the orders in progress (CommandesActives) and the order dialog (MajCommande).</summary>
Public Class CommandesTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for every fact, so this runs before each test and
    ''' each one starts from what Commandes.Charger leaves.
    ''' </summary>
    Public Sub New()
        Commandes.Charger()
    End Sub

    Private Shared Function Scalar(sql As String) As Object
        ' The database assertions compare COUNT(*) results with Long literals and concatenated
        ' rows with strings, so they depend on the types returned here.
        Return Db.Scalar(sql)
    End Function

    <Fact>
    Public Sub OrdersInProgressOpenOnTheChosenCategoryWithItsBons()
        Commandes.EnCours(
            Sub(actives)
                ' The screen opens on the category labelled "Identification" without the test
                ' choosing one.
                Assert.Equal("Identification", Ui.Find(Of Control)(actives, "Txt_LibCategorie").Text)
                Dim bons = Ui.Find(Of ComboBox)(actives, "Combo_NewCde")
                ' A single bon is listed and already selected, which is why its text can be read
                ' without making a choice.
                Assert.Equal(1, bons.Items.Count)
                Assert.Equal("Bouclage ovin 2024", bons.Text)
                ' No order has been entered yet, so the grid starts empty.
                Assert.Equal(0, Lignes(actives, "dGrid_Commandes"))
            End Sub)
    End Sub

    <Fact>
    Public Sub OrderOfSeveralArticlesIsSavedWithItsInvoiceAndShownInTheList()
        Commandes.EnCours(
            Sub(actives)
                ' Two articles go into one order: 2 of "1_1" and 4 of "1_2", invoice type "F".
                SaisirCommande(actives, "67123456", "F", ("1_1", 2D), ("1_2", 4D))
                ' The saved order appears in the list without a manual refresh.
                Assert.Equal(1, Lignes(actives, "dGrid_Commandes"))
            End Sub)
        ' There is one FAC_CDE_ARTICLE row for each article ordered. The invoice that follows
        ' works out as 100 HT plus 20 VAT and 50 HT plus 5 VAT, which gives 150/25/175.
        ' ResteAPayer equals TTC because nothing is paid, and the status is AT.
        Assert.Equal(2L, Scalar("SELECT COUNT(*) FROM dbo.FAC_CDE_ARTICLE"))
        ' 2 x 50 at 20 % and 4 x 12,50 at 10 %.
        Assert.Equal("150.00|25.00|175.00|175.00|F|AT|M. MARTIN Paul|Strasbourg",
                     Scalar("SELECT NetHT || '|' || NetTva || '|' || NetTTC || '|' || ResteAPayer || '|' || f.TypeFacture || '|' || Statut || '|' || Destinataire1 || '|' || Commune FROM dbo.FAC_FACTURE f JOIN dbo.FAC_CDE_COMMANDE c ON c.IdCommande = f.CdCommande"))
        ' The order stores the year as '24' and links to the prestation whose code is BOUC.
        Assert.Equal("24|67123456|BOUC", Scalar("SELECT c.CdAnnee || '|' || c.NumTiers || '|' || p.CodePrestation FROM dbo.FAC_CDE_COMMANDE c JOIN dbo.FAC_PRESTATIONS p ON p.IdPrestation = c.CdPrestation"))
        ' The invoice gets one FAC_ARTICLE line for each ordered article.
        Assert.Equal(2L, Scalar("SELECT COUNT(*) FROM dbo.FAC_ARTICLE"))
    End Sub

    <Fact>
    Public Sub DirectDebitOrderTakesTheServiceDiscountOnDiscountableArticlesOnly()
        ' Invoice type "P" is the direct-debit case that the discount depends on.
        Commandes.EnCours(Sub(actives) SaisirCommande(actives, "67123456", "P", ("1_1", 2D), ("1_2", 4D)))
        ' The visit loses 5 %: 2 x 47,50 = 95 HT, 19 VAT; the advice keeps its price: 50 HT, 5 VAT.
        Assert.Equal("145.00|24.00|169.00", Scalar("SELECT NetHT || '|' || NetTva || '|' || NetTTC FROM dbo.FAC_FACTURE"))
        ' Only the line with 2 units, the visit, carries the 5 % rate. The advice line of 4 units
        ' is not discounted.
        Assert.Equal(0.05D, CDec(Scalar("SELECT TauxRemise FROM dbo.FAC_ARTICLE WHERE NombreElement = 2")))
    End Sub

    <Fact>
    Public Sub ShippingAndTheManufacturerAreGivenWhenTagsAreOrdered()
        Commandes.EnCours(
            Sub(actives)
                ' The dialog is opened by the list's "new" button, and the nested work runs
                ' against it.
                Commandes.Dans(Of MajCommande)(Sub() Cliquer(actives, "Btn_New"),
                    Sub(m)
                        SaisirTiers(m, "67123456")
                        Choisir(m, "cmbTypeFacture", "F")
                        ' Ten of article "2_1" are ordered, and nothing is typed for "2_2".
                        Quantite(m, "2_1", 10D)
                        ' The shipping article "2_2" fills itself with 1 as soon as tags are
                        ' ordered. That explains the 8 of shipping in the total.
                        Assert.Equal(1D, Ui.Find(Of GallaTor.Winforms.KryptonToolkit.Controls.DecimalTextBox)(m, "Txt_Nb_2_2").Value)
                        ' The manufacturer group appears once a tag is ordered.
                        Assert.True(Ui.Find(Of Control)(m, "hgr_CommandeFabricant").Visible)
                        ' No manufacturer is picked in this test, yet ALLF is stored, so the
                        ' dialog supplies one.
                        Cliquer(m, "Btn_Valider")
                    End Sub)
            End Sub)
        ' 10 x 1,25 + 8 of shipping.
        Assert.Equal("20.50|ALLF", Scalar("SELECT f.NetHT || '|' || c.CdFabricant FROM dbo.FAC_FACTURE f JOIN dbo.FAC_CDE_COMMANDE c ON c.IdCommande = f.CdCommande"))
    End Sub

    <Fact>
    Public Sub MilkControlOrderNeedsItsMonth()
        ' Every prestation is moved into group 'CL', so the order becomes a milk-control order and
        ' needs a month.
        Db.Execute("UPDATE dbo.FAC_PRESTATIONS SET Groupe = 'CL'")
        Commandes.EnCours(
            Sub(actives)
                Commandes.Dans(Of MajCommande)(Sub() Cliquer(actives, "Btn_New"),
                    Sub(m)
                        SaisirTiers(m, "67123456")
                        Choisir(m, "cmbTypeFacture", "F")
                        Quantite(m, "1_1", 1D)
                        ' The first save is refused because the month is missing, and the dialog
                        ' stays open.
                        Cliquer(m, "Btn_Valider")
                        Assert.Contains("mois de la commande est obligatoire", GallaTor.UI.Core.UserMessage.LastMessage)
                        ' The period control is left after the month is chosen and before the
                        ' sector is typed.
                        Choisir(m, "cmbPeriode", "03")
                        Commandes.Quitter(Ui.Find(Of Control)(m, "ctlPeriode"))
                        Saisir(m, "txtSecteurCL", "S12")
                        Cliquer(m, "Btn_Valider")
                    End Sub)
            End Sub)
        ' The month goes onto both the order and its invoice, and the sector onto the order.
        Assert.Equal("03|S12|03", Scalar("SELECT c.MoisCL || '|' || c.SecteurCL || '|' || f.MoisCL FROM dbo.FAC_CDE_COMMANDE c JOIN dbo.FAC_FACTURE f ON f.CdCommande = c.IdCommande"))
    End Sub

    <Fact>
    Public Sub QuantitiesTypedAfterARefusedSaveAreSaved()
        Commandes.EnCours(
            Sub(actives)
                Commandes.Dans(Of MajCommande)(Sub() Cliquer(actives, "Btn_New"),
                    Sub(m)
                        ' A quantity is typed before the tiers, so the first save must fail.
                        Quantite(m, "1_1", 1D)
                        Cliquer(m, "Btn_Valider")
                        ' The refusal keeps the quantity already typed.
                        Assert.Contains("tiers de la commande est obligatoire", GallaTor.UI.Core.UserMessage.LastMessage)
                        SaisirTiers(m, "67123456")
                        ' This quantity is added after the refusal, and it brings the automatic
                        ' shipping line with it.
                        Quantite(m, "2_1", 10D)
                        Cliquer(m, "Btn_Valider")
                    End Sub)
            End Sub)
        ' 50 + 10 x 1,25 + 8 of shipping.
        Assert.Equal("70.50|3", Scalar("SELECT f.NetHT || '|' || (SELECT COUNT(*) FROM dbo.FAC_CDE_ARTICLE) FROM dbo.FAC_FACTURE f"))
    End Sub

    <Fact>
    Public Sub ANewOrderIsAnOctagriInvoiceOnlyWhereTheLedgerUsesOctagri()
        ' CARAE's ledger is set to 'GDB' before the screen opens, so the default type is read from
        ' this setting.
        Db.Execute("UPDATE dbo.IS_ORGANISME SET CdComptabilite = 'GDB' WHERE IdOrganisme = 'CARAE'")
        Commandes.EnCours(
            Sub(actives)
                Commandes.Dans(Of MajCommande)(Sub() Cliquer(actives, "Btn_New"),
                    Sub(m)
                        ' With that ledger, a new order defaults to "F" rather than the Octagri
                        ' type.
                        Assert.Equal("F", Ui.Find(Of GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox)(m, "cmbTypeFacture").SelectedValue)
                    End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub OrderWithoutAnyQuantityIsNotSaved()
        Commandes.EnCours(
            Sub(actives)
                Commandes.Dans(Of MajCommande)(Sub() Cliquer(actives, "Btn_New"),
                    Sub(m)
                        SaisirTiers(m, "67123456")
                        ' The tiers is entered, but no quantity is.
                        Cliquer(m, "Btn_Valider")
                        ' The dialog stays visible because the save is refused.
                        Assert.True(m.Visible)
                    End Sub)
            End Sub)
        ' A refused save writes no order row.
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM dbo.FAC_CDE_COMMANDE"))
    End Sub

    <Fact>
    Public Sub SaveAndNewKeepsTheDialogOpenOnABlankOrder()
        Commandes.EnCours(
            Sub(actives)
                Commandes.Dans(Of MajCommande)(Sub() Cliquer(actives, "Btn_New"),
                    Sub(m)
                        SaisirTiers(m, "67123456")
                        Choisir(m, "cmbTypeFacture", "F")
                        Quantite(m, "1_1", 1D)
                        ' "Save and new" saves the order and resets the same dialog instead of
                        ' closing it.
                        Cliquer(m, "Btn_ValiderNew")
                        Assert.True(m.Visible)
                        ' The quantity typed for the first order is cleared.
                        Assert.Equal(0D, Ui.Find(Of GallaTor.Winforms.KryptonToolkit.Controls.DecimalTextBox)(m, "Txt_Nb_1_1").Value)
                        ' The second order uses another tiers, and its type is chosen again
                        ' because the reset clears it too.
                        SaisirTiers(m, "68000001")
                        Choisir(m, "cmbTypeFacture", "F")
                        Quantite(m, "1_2", 2D)
                        Cliquer(m, "Btn_Valider")
                    End Sub)
                ' Both saves reach the list.
                Assert.Equal(2, Lignes(actives, "dGrid_Commandes"))
            End Sub)
        ' Each saved order creates its own invoice.
        Assert.Equal(2L, Scalar("SELECT COUNT(*) FROM dbo.FAC_FACTURE"))
    End Sub

    <Fact>
    Public Sub ResetDropsTheQuantitiesEntered()
        Commandes.EnCours(
            Sub(actives)
                Commandes.Dans(Of MajCommande)(Sub() Cliquer(actives, "Btn_New"),
                    Sub(m)
                        SaisirTiers(m, "67123456")
                        Quantite(m, "1_1", 3D)
                        ' The reset button sits in the dialog's header, so it is clicked there
                        ' rather than as an ordinary button.
                        CliquerEntete(m, "btn_Reinitialiser")
                        Assert.Equal(0D, Ui.Find(Of GallaTor.Winforms.KryptonToolkit.Controls.DecimalTextBox)(m, "Txt_Nb_1_1").Value)
                        ' The running total shown in Label2 drops back to 0,00 with the
                        ' quantities.
                        Assert.StartsWith("0,00", Ui.Find(Of Control)(m, "Label2").Text)
                    End Sub)
            End Sub)
        ' The reset saves nothing.
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM dbo.FAC_CDE_COMMANDE"))
    End Sub

    ''' <summary>Opens the first order of the list in its dialog.</summary>
    Private Shared Sub Modifier(actives As CommandesActives, work As Action(Of MajCommande))
        ' Row 0 of the binding source is opened. Callers enter a single order, or the row they
        ' want sorts first.
        Commandes.Dans(Of MajCommande)(Sub() Commandes.Ouvrir(actives, "dGrid_Commandes", "dBindCommandes", 0), work)
    End Sub

    <Fact>
    Public Sub TheInvoiceOfAnOrderIsShown()
        Commandes.EnCours(
            Sub(actives)
                SaisirCommande(actives, "67123456", "F", ("1_1", 2D), ("1_2", 4D))
                Modifier(actives,
                    Sub(m)
                        ' The invoice opens in its own dialog from inside the order dialog.
                        Commandes.Dans(Of MajFacture)(Sub() Cliquer(m, "btnVoirFacture"),
                            Sub(f)
                                ' The total is 2 x 50 x 1,20 plus 4 x 12,50 x 1,10, which equals
                                ' 175,00. French formatting puts a no-break or narrow no-break
                                ' space before €, and both become plain spaces here.
                                Assert.Equal("175,00 €", Ui.Find(Of Control)(f, "Txt_TotalTTC").Controls.OfType(Of TextBoxBase).Single.Text.Replace(ChrW(160), " "c).Replace(ChrW(8239), " "c))
                                ' There is one invoice line for each ordered article.
                                Assert.Equal(2, Lignes(f, "dGrid_Articles"))
                                ' The origin field says the invoice came from an order.
                                Assert.Contains("Commande", Ui.Find(Of Control)(f, "Txt_OrigineCreation").Controls.OfType(Of TextBoxBase).Single.Text)
                            End Sub)
                    End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub AChangedQuantityIsSavedOnRequestBeforeTheInvoiceIsShown()
        Commandes.EnCours(
            Sub(actives)
                SaisirCommande(actives, "67123456", "F", ("1_1", 1D))
                Modifier(actives,
                    Sub(m)
                        ' The quantity goes from 1 to 3 while the order is open, and it is not
                        ' saved yet.
                        Quantite(m, "1_1", 3D)
                        ' Asking for the invoice is what saves the change, and the invoice still
                        ' has one line.
                        Commandes.Dans(Of MajFacture)(Sub() Cliquer(m, "btnVoirFacture"), Sub(f) Assert.Equal(1, Lignes(f, "dGrid_Articles")))
                    End Sub)
            End Sub)
        ' The changed quantity of 3 reaches the database.
        Assert.Equal(3D, CDec(Scalar("SELECT NombreElement FROM dbo.FAC_CDE_ARTICLE")))
    End Sub

    <Fact>
    Public Sub ReceiptIsPrintedThenReprinted()
        Commandes.EnCours(
            Sub(actives)
                ' Type "R" is the receipt case. One "1_1" at 50 HT and 20 % gives 60,00 €.
                SaisirCommande(actives, "67123456", "R", ("1_1", 1D))
                Modifier(actives,
                    Sub(m)
                        Cliquer(m, "Btn_ImprimerRecu")
                        ' Each assertion reads the newest document written.
                        Assert.Contains("Reçu de paiement", DernierDocument())
                        Assert.Contains("60,00 €", DernierDocument())
                        ' After the first print, the button offers a reprint.
                        Assert.Equal("Réimprimer reçu", Ui.Find(Of Button)(m, "Btn_ImprimerRecu").Text)
                        Cliquer(m, "Btn_ImprimerRecu")
                        ' The second print is marked as a reissue.
                        Assert.Contains("Réédition", DernierDocument())
                    End Sub)
            End Sub)
        ' There is a single RECU history row linked to the invoice ('FAC'), even though there were
        ' two prints.
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM dbo.FAC_EDI_HISTO h JOIN dbo.FAC_EDI_MODELE m ON m.CdEdition = h.CdEdition WHERE m.TypeDocument = 'RECU' AND h.TypeLien = 'FAC'"))
        ' FAC_EDI_SUIVI gets one row for each print, so the count is 2.
        Assert.Equal(2L, Scalar("SELECT COUNT(*) FROM dbo.FAC_EDI_SUIVI"))
    End Sub

    <Fact>
    Public Sub ChequeAnomalyLetterIsPrintedAgainAfterConfirmation()
        Commandes.EnCours(
            Sub(actives)
                SaisirCommande(actives, "67123456", "R", ("1_1", 1D))
                Modifier(actives,
                    Sub(m)
                        ' The first print of the cheque-anomaly letter needs no confirmation.
                        Cliquer(m, "Btn_PrintAnomalieCheque")
                        Assert.Contains("Chèque non conforme", DernierDocument())
                        Cliquer(m, "Btn_PrintAnomalieCheque")
                        ' The second click asks for confirmation and quotes today's date.
                        ' ToShortDateString follows the current culture, just as the message does.
                        Assert.Contains("le " & Date.Today.ToShortDateString & ". Etes-vous s", GallaTor.UI.Core.UserMessage.LastMessage)
                    End Sub)
            End Sub)
        ' After the confirmation, each print is recorded, giving two ANOCHQ history rows.
        Assert.Equal(2L, Scalar("SELECT COUNT(*) FROM dbo.FAC_EDI_HISTO h JOIN dbo.FAC_EDI_MODELE m ON m.CdEdition = h.CdEdition WHERE m.TypeDocument = 'ANOCHQ'"))
    End Sub

    <Fact>
    Public Sub ManufacturerFormIsPrintedThenReprinted()
        Commandes.EnCours(
            Sub(actives)
                Commandes.Dans(Of MajCommande)(Sub() Cliquer(actives, "Btn_New"),
                    Sub(m)
                        SaisirTiers(m, "67123456")
                        Choisir(m, "cmbTypeFacture", "F")
                        Quantite(m, "2_1", 10D)
                        ' The manufacturer is chosen here, whereas another test relies on the
                        ' default.
                        Choisir(m, "cmbFabricant", "ALLF")
                        Cliquer(m, "Btn_Valider")
                    End Sub)
                Modifier(actives,
                    Sub(m)
                        ' The manufacturer form can only be printed from a saved order, so it is
                        ' printed on reopening.
                        Cliquer(m, "Btn_ImprimerCdeFabricant")
                        Assert.Contains("Allflex", DernierDocument())
                        Assert.Contains("Boucle R97 OC", DernierDocument())
                        ' After the first print, the button offers a reprint.
                        Assert.Equal("Réimprimer le bon de commande fabricant", Ui.Find(Of Button)(m, "Btn_ImprimerCdeFabricant").Text)
                        Cliquer(m, "Btn_ImprimerCdeFabricant")
                    End Sub)
            End Sub)
        ' The history row is linked to the order ('CDE') and not to the invoice, and both prints
        ' are tracked.
        Assert.Equal("CDE|2", Scalar("SELECT h.TypeLien || '|' || (SELECT COUNT(*) FROM dbo.FAC_EDI_SUIVI) FROM dbo.FAC_EDI_HISTO h"))
    End Sub

    <Fact>
    Public Sub CancellingTheInvoiceRecordsWhoWhenAndWhy()
        Commandes.EnCours(
            Sub(actives)
                SaisirCommande(actives, "67123456", "F", ("1_1", 1D))
                Modifier(actives,
                    Sub(m)
                        ' Ticking the box from code still raises the checkbox's change events.
                        Ui.Find(Of CheckBox)(m, "Ck_Annule").Checked = True
                        ' The queued window messages are processed before the reason box is
                        ' filled.
                        Application.DoEvents()
                        Saisir(m, "txtMotifAnnulation", "Doublon")
                        Cliquer(m, "Btn_Valider")
                    End Sub)
            End Sub)
        ' Annule holds -1 for true. The remaining amount is set to 0.00 on cancellation, and the
        ' user name and reason are stored.
        Assert.Equal("-1|facturation|Doublon|0.00", Scalar("SELECT Annule || '|' || UserAnnulation || '|' || MotifAnnulation || '|' || ResteAPayer FROM dbo.FAC_FACTURE"))
        ' The cancel date equals Date.Today, so it is stored without a time of day.
        Assert.Equal(Date.Today, Scalar("SELECT DtAnnulation FROM dbo.FAC_FACTURE"))
    End Sub

    <Fact>
    Public Sub SelectedOrdersAreDeletedExceptValidatedOnes()
        Commandes.EnCours(
            Sub(actives)
                SaisirCommande(actives, "67123456", "F", ("1_1", 1D))
                SaisirCommande(actives, "68000001", "F", ("1_2", 1D))
                ' A billing date is given to the second order's invoice only, which makes that
                ' order validated.
                Db.Execute("UPDATE dbo.FAC_FACTURE SET DtMiseEnFact = '01/06/2024' WHERE NumTiers = '68000001'")
                ' The list is refreshed so the grid reflects the changed invoice.
                Cliquer(actives, "btnFiltrer")
                ' Both rows are ticked, including the validated one.
                Commandes.Cocher(actives, "dBindCommandes", 0, 1)
                Cliquer(actives, "Btn_SupprimerCde")
                ' The validated order stays and the other is removed.
                Assert.Equal(1, Lignes(actives, "dGrid_Commandes"))
            End Sub)
        ' string_agg is PostgreSQL's aggregate for this; only the validated tiers remains.
        Assert.Equal("68000001", Scalar("SELECT string_agg(NumTiers, ',') FROM dbo.FAC_CDE_COMMANDE"))
        ' The deleted order's invoice is removed with it.
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM dbo.FAC_FACTURE"))
    End Sub

    <Fact>
    Public Sub AnOrderTickedInTheGridIsSelected()
        Commandes.EnCours(
            Sub(actives)
                SaisirCommande(actives, "67123456", "F", ("1_1", 1D))
                ' Clicking the selection cell ticks the order, just as a person would.
                Ui.ClickCell(Ui.Find(Of DataGridView)(actives, "dGrid_Commandes"), 0, "Col_Selected")
                ' The status bar counts the ticked orders.
                Assert.Contains("Nb commandes sélectionnées : 1", Ui.Status(actives))
            End Sub)
    End Sub

    <Fact>
    Public Sub FiltersKeepTheInvoiceTypesAndDepartementChosen()
        Commandes.EnCours(
            Sub(actives)
                SaisirCommande(actives, "67123456", "F", ("1_1", 1D))
                SaisirCommande(actives, "68000001", "R", ("1_1", 1D))
                ' With receipts unticked, the "R" order is filtered out and one row is left.
                Ui.Find(Of CheckBox)(actives, "ckRecu").Checked = False
                Cliquer(actives, "btnFiltrer")
                Assert.Equal(1, Lignes(actives, "dGrid_Commandes"))
                Ui.Find(Of CheckBox)(actives, "ckRecu").Checked = True
                ' Haut-Rhin is department 68, so only the 68000001 order passes, whatever its
                ' invoice type.
                Ui.Find(Of Lordaren.Winforms.KryptonToolkit.Controls.DepartementSelector)(actives, "cmbDepartement").Departement = Lordaren.InterServices.Objets.Departement.HautRhin
                Cliquer(actives, "btnFiltrer")
                Assert.Equal(1, Lignes(actives, "dGrid_Commandes"))
                Dim grille = Ui.Find(Of DataGridView)(actives, "dGrid_Commandes")
                ' The column is found by its bound property, so this does not depend on its name
                ' or position.
                Dim colonne = grille.Columns.Cast(Of DataGridViewColumn).Single(Function(c) c.DataPropertyName = "IdentifiantTiers")
                ' The tiers number is shown grouped by thousands.
                Assert.Equal("68 000 001", grille.Rows(0).Cells(colonne.Index).Value)
            End Sub)
    End Sub

    <Fact>
    Public Sub ReceiptsAndManufacturerFormsArePrintedForTheSelectedOrders()
        Commandes.EnCours(
            Sub(actives)
                SaisirCommande(actives, "67123456", "R", ("1_1", 1D))
                SaisirCommande(actives, "68000001", "R", ("1_2", 1D))
                ' Both receipt orders are ticked before the batch print.
                Commandes.Cocher(actives, "dBindCommandes", 0, 1)
                Cliquer(actives, "Btn_EditAllRecu")
                Commandes.Dans(Of MajCommande)(Sub() Cliquer(actives, "Btn_New"),
                    Sub(m)
                        SaisirTiers(m, "67123456")
                        Choisir(m, "cmbTypeFacture", "F")
                        ' Five tags are ordered with manufacturer REYF, so only this order has a
                        ' manufacturer form.
                        Quantite(m, "2_1", 5D)
                        Choisir(m, "cmbFabricant", "REYF")
                        Cliquer(m, "Btn_Valider")
                    End Sub)
                ' All three orders are ticked, including the two receipts without tags.
                Commandes.Cocher(actives, "dBindCommandes", 0, 1, 2)
                Cliquer(actives, "Btn_EditComFabr")
                ' The button is disabled once the forms are printed.
                Assert.False(Ui.Find(Of Button)(actives, "Btn_EditComFabr").Enabled)
            End Sub)
        ' The batch prints are recorded with edition type 'M', one for each receipt.
        Assert.Equal(2L, Scalar("SELECT COUNT(*) FROM dbo.FAC_EDI_HISTO h JOIN dbo.FAC_EDI_MODELE m ON m.CdEdition = h.CdEdition WHERE m.TypeDocument = 'RECU' AND h.TypeEdition = 'M'"))
        ' Only the order with tags gets a BONFAB history row.
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM dbo.FAC_EDI_HISTO h JOIN dbo.FAC_EDI_MODELE m ON m.CdEdition = h.CdEdition WHERE m.TypeDocument = 'BONFAB' AND h.TypeLien = 'CDE'"))
        ' The last document is the REYF form.
        Assert.Contains("Reyflex", DernierDocument())
    End Sub

    <Fact>
    Public Sub SelectedOrdersMakeABatchAndLeaveTheOrdersInProgress()
        Commandes.EnCours(
            Sub(actives)
                SaisirCommande(actives, "67123456", "F", ("1_1", 1D))
                SaisirCommande(actives, "68000001", "F", ("1_2", 1D))
                Commandes.Cocher(actives, "dBindCommandes", 0, 1)
                ' The batch dialog opens from the list with the two ticked orders.
                Commandes.Dans(Of CreerLotCde)(Sub() Cliquer(actives, "Btn_CreerLot"),
                    Sub(c)
                        Saisir(c, "Txt_RefExterne", "ALLF-0425")
                        Cliquer(c, "Btn_Creer")
                    End Sub)
                ' The confirmation counts the orders that were put in the batch.
                Assert.Contains("Il comprend 2 commande(s)", GallaTor.UI.Core.UserMessage.LastMessage)
                ' Orders in a batch leave the in-progress list.
                Assert.Equal(0, Lignes(actives, "dGrid_Commandes"))
            End Sub)
        ' This is the first batch number. It keeps the external reference and the category code,
        ' and both orders point to it.
        Assert.Equal("1|ALLF-0425|IDEN|2", Scalar("SELECT NumeroLot || '|' || ReferenceExterne || '|' || CdCategorieLot || '|' || (SELECT COUNT(*) FROM dbo.FAC_CDE_COMMANDE c WHERE c.CdLotCommandes = l.IdLotCommande) FROM dbo.FAC_LOT_CDE l"))
    End Sub

    <Fact>
    Public Sub TheListOfOrdersInProgressIsPrinted()
        Commandes.EnCours(
            Sub(actives)
                ' 68000001 is entered before 67123456 so that the printed order cannot simply
                ' follow the order of entry.
                SaisirCommande(actives, "68000001", "F", ("1_2", 2D))
                SaisirCommande(actives, "67123456", "F", ("1_1", 1D))
                Commandes.Dans(Of PrintEtatLotCommandes)(Sub() Cliquer(actives, "Btn_PrintListe"), Sub(p) Cliquer(p, "btnImprimer"))
            End Sub)
        Dim html = DernierDocument()
        Assert.Contains("CARAE - Commandes en cours - Identification - Campagne 2024", html)
        ' The printed list puts 67 123 456 before 68 000 001.
        Assert.True(html.IndexOf("67 123 456", StringComparison.Ordinal) < html.IndexOf("68 000 001", StringComparison.Ordinal))
        ' The footer counts both orders.
        Assert.Contains("Total (2 commande(s))", html)
        ' The total is 2 x 12,50 x 1,10 = 27,50 plus 50 x 1,20 = 60,00, which comes to 87,50 €.
        Assert.Contains("87,50 €", html)
    End Sub

End Class
