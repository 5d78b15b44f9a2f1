Imports GallaTor.UI.Core
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms
Imports Xunit

''' <summary>MajFacture, opened from a tiers' account: the invoice's fields, cancellation, payments and editions.</summary>
Public Class MajFactureTests
    Implements IDisposable

    ''' <summary>
    ''' The account form every test opens its dialogs from. xUnit builds a new instance of the class
    ''' for each test, so each test gets its own form, and Dispose releases it afterwards.
    ''' </summary>
    Private ReadOnly _Compte As Form

    Public Sub New()
        ' Charger is called before Compte, so the form is only built once that call has run.
        CompteTiers.Charger()
        _Compte = CompteTiers.Compte()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Runs after each test and disposes the form that the constructor built.
        _Compte.Dispose()
    End Sub

    ''' <summary>Opens the dialog of the invoice from its row and works it.</summary>
    Private Sub Facture(idFacture As Integer, work As Action(Of MajFacture))
        ' Opens the invoice's row on the account form. Dans expects a MajFacture to result from
        ' that opening and hands it to work.
        Dans(Of MajFacture)(Sub() CompteTiers.Ouvrir(_Compte, idFacture), work)
    End Sub

    ''' <summary>Opens the order behind invoice 107, then its invoice's dialog, and works it.</summary>
    Private Sub FactureDeCommande(work As Action(Of MajFacture))
        ' Two Dans calls nest. The outer one expects row 107 to open a MajCommande. Its work
        ' clicks btnVoirFacture inside that order, and the inner Dans expects that click to bring
        ' up the MajFacture passed to work. The later checks on CARAE-24-000107 and ExtLinkID 107
        ' refer to this same record.
        Dans(Of Global.Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Commandes.MajCommande)(
            Sub() CompteTiers.Ouvrir(_Compte, 107),
            Sub(m) Dans(Of MajFacture)(Sub() Cliquer(m, "btnVoirFacture"), work))
    End Sub

    Private Shared Function Rubriques(d As MajFacture) As String()
        ' Turns each item into a string with ToString and keeps the list's order. Rubrique uses
        ' the result to find an index by title, and tests use it to check that a section is
        ' offered.
        Return Ui.Find(Of ListBox)(d, "ListBox_Rubriques").Items.Cast(Of Object).Select(Function(i) i.ToString).ToArray
    End Function

    ''' <summary>Shows the section of that title, as a person picks it in the list of sections.</summary>
    Private Shared Sub Rubrique(d As MajFacture, titre As String)
        Dim liste = Ui.Find(Of ListBox)(d, "ListBox_Rubriques")
        ' A title that is not in the list gives an IndexOf of -1. That clears the selection, so no
        ' section is shown.
        liste.SelectedIndex = Array.IndexOf(Rubriques(d), titre)
        ' Lets the selection change be processed before the caller looks up controls in the newly
        ' shown section.
        Application.DoEvents()
    End Sub

    ''' <summary>The payment entry control, its section shown.</summary>
    Private Shared Function Paiements(d As MajFacture) As Control
        ' The section is shown before the lookup, so the control returned is the one the tests go
        ' on to click into.
        Rubrique(d, "Suivi du paiement")
        Return Ui.Find(Of Control)(d, "ucMajPaiement")
    End Function

    Private Shared Function Valeur(sql As String) As Object
        ' Returns the raw scalar. A NULL column therefore comes back as DBNull.Value, which some
        ' tests compare against directly.
        Return Db.Scalar(sql)
    End Function

    Private Shared Function Montant(sql As String) As Decimal
        ' CDec throws if the column is NULL, so use this only where the test expects a number.
        Return CDec(Db.Scalar(sql))
    End Function

    <Fact>
    Public Sub ObservationsValueDateSectorAndAddressAreSaved()
        Facture(103,
            Sub(d)
                Assert.False(Ui.Find(Of Button)(d, "Btn_Enregistrer").Enabled)
                Ui.Type(d, Ui.Find(Of Control)(d, "Txt_Observations"), "Facture à revoir")
                ' The date is set on the DateTimePicker nested inside the LabeledDateSelector, not
                ' on the wrapper.
                Ui.Find(Of LabeledDateSelector)(d, "DtPick_Valeur").Controls.OfType(Of DateTimePicker).Single.Value = #2024-01-20#
                Ui.Type(d, Ui.Find(Of Control)(d, "Txt_SectCL"), "S07")
                Rubrique(d, "Destinataire")
                Ui.Type(d, Ui.Find(Of Control)(d, "txtAdressePrincipale"), "5 rue Neuve")
                ' Validates the typed fields before Save is clicked, so the edits are taken in
                ' before the dialog saves.
                d.ValidateChildren()
                Cliquer(d, "Btn_Enregistrer")
                Assert.False(Ui.Find(Of Button)(d, "Btn_Enregistrer").Enabled)
            End Sub)

        ' These database checks run after the dialog has been worked, so they read what Save
        ' wrote.
        Assert.Equal("Facture à revoir", Valeur("SELECT Observations FROM dbo.FAC_FACTURE WHERE IdFacture = 103"))
        Assert.Equal(#2024-01-20#, CDate(Valeur("SELECT DtValeur FROM dbo.FAC_FACTURE WHERE IdFacture = 103")))
        Assert.Equal("S07", Valeur("SELECT SecteurCL FROM dbo.FAC_FACTURE WHERE IdFacture = 103"))
        Assert.Equal("5 rue Neuve", Valeur("SELECT AdresseVoie FROM dbo.FAC_FACTURE WHERE IdFacture = 103"))
    End Sub

    <Fact>
    Public Sub TheAddressIsReloadedFromTheTiersBillingAddress()
        Facture(103,
            Sub(d)
                Rubrique(d, "Destinataire")
                Cliquer(d, "Btn_RechargerAdresse")
                Assert.Equal("2 route de la Ferme", CompteTiers.Texte(d, "txtAdressePrincipale"))
                Cliquer(d, "Btn_Enregistrer")
            End Sub)

        Assert.Equal("2 route de la Ferme", Valeur("SELECT AdresseVoie FROM dbo.FAC_FACTURE WHERE IdFacture = 103"))
        Assert.Equal("BP 3", Valeur("SELECT ComplementAdresse FROM dbo.FAC_FACTURE WHERE IdFacture = 103"))
        Assert.Equal("67100", Valeur("SELECT CodePostal FROM dbo.FAC_FACTURE WHERE IdFacture = 103"))
    End Sub

    <Fact>
    Public Sub CancelRestoresTheInvoiceAsStored()
        Facture(103,
            Sub(d)
                Ui.Type(d, Ui.Find(Of Control)(d, "Txt_Observations"), "Brouillon")
                Cliquer(d, "Btn_Annuler")
                Assert.Equal("", CompteTiers.Texte(d, "Txt_Observations"))
                Assert.False(Ui.Find(Of Button)(d, "Btn_Annuler").Enabled)
            End Sub)

        Assert.Equal(DBNull.Value, Valeur("SELECT Observations FROM dbo.FAC_FACTURE WHERE IdFacture = 103"))
    End Sub

    <Fact>
    Public Sub ClosingAnEditedInvoiceAsksWhetherToSaveIt()
        Facture(103,
            Sub(d)
                Ui.Type(d, Ui.Find(Of Control)(d, "Txt_Observations"), "Gardée")
                ' The answer is set before the click, so the save question is answered without a
                ' person. Yes saves "Gardée".
                UserMessage.AutoResponse = UserMessageResponse.Yes
                Cliquer(d, "Btn_Fermer")
                Assert.Contains("Voulez-vous enregistrer", UserMessage.LastMessage)
            End Sub)
        Assert.Equal("Gardée", Valeur("SELECT Observations FROM dbo.FAC_FACTURE WHERE IdFacture = 103"))

        Facture(103,
            Sub(d)
                Ui.Type(d, Ui.Find(Of Control)(d, "Txt_Observations"), "Oubliée")
                ' The second pass answers No, so "Oubliée" is dropped and the stored value stays
                ' "Gardée".
                UserMessage.AutoResponse = UserMessageResponse.No
                Cliquer(d, "Btn_Fermer")
            End Sub)
        Assert.Equal("Gardée", Valeur("SELECT Observations FROM dbo.FAC_FACTURE WHERE IdFacture = 103"))
    End Sub

    <Fact>
    Public Sub CancellingAnInvoiceNotesTheDayTheUserAndTheReasonAndLeavesNothingToPay()
        Facture(103,
            Sub(d)
                ' The checkbox is toggled by raising its OnClick, as a click would, which makes
                ' the reason field appear.
                Ui.Raise(Ui.Find(Of CheckBox)(d, "Ck_Annule"), "OnClick", EventArgs.Empty)
                Assert.True(Ui.Find(Of Control)(d, "Txt_MotifAnnulation").Visible)
                Ui.Type(d, Ui.Find(Of Control)(d, "Txt_MotifAnnulation"), "Doublon")
                Cliquer(d, "Btn_Enregistrer")
            End Sub)

        Assert.Equal(-1S, CShort(Valeur("SELECT Annule FROM dbo.FAC_FACTURE WHERE IdFacture = 103")))
        Assert.Equal(Date.Today, CDate(Valeur("SELECT DtAnnulation FROM dbo.FAC_FACTURE WHERE IdFacture = 103")))
        Assert.Equal("facturation", Valeur("SELECT UserAnnulation FROM dbo.FAC_FACTURE WHERE IdFacture = 103"))
        Assert.Equal("Doublon", Valeur("SELECT MotifAnnulation FROM dbo.FAC_FACTURE WHERE IdFacture = 103"))
        Assert.Equal("AN", Valeur("SELECT Statut FROM dbo.FAC_FACTURE WHERE IdFacture = 103"))
        Assert.Equal(0D, Montant("SELECT ResteAPayer FROM dbo.FAC_FACTURE WHERE IdFacture = 103"))
    End Sub

    <Fact>
    Public Sub LiftingACancellationClearsItsNoteAndOwesTheTotalAgain()
        ' Invoice 104 starts cancelled, so the same click lifts the cancellation. The status goes
        ' back to AT and ResteAPayer to 40, the amount owed again.
        Facture(104,
            Sub(d)
                Ui.Raise(Ui.Find(Of CheckBox)(d, "Ck_Annule"), "OnClick", EventArgs.Empty)
                Cliquer(d, "Btn_Enregistrer")
            End Sub)

        Assert.Equal(0S, CShort(Valeur("SELECT Annule FROM dbo.FAC_FACTURE WHERE IdFacture = 104")))
        Assert.Equal(DBNull.Value, Valeur("SELECT DtAnnulation FROM dbo.FAC_FACTURE WHERE IdFacture = 104"))
        Assert.Equal("AT", Valeur("SELECT Statut FROM dbo.FAC_FACTURE WHERE IdFacture = 104"))
        Assert.Equal(40D, Montant("SELECT ResteAPayer FROM dbo.FAC_FACTURE WHERE IdFacture = 104"))
    End Sub

    <Fact>
    Public Sub AnInvoiceWithPaymentsOrFromAnOrderCannotBeCancelled()
        Facture(101, Sub(d) Assert.False(Ui.Find(Of CheckBox)(d, "Ck_Annule").Visible))
        FactureDeCommande(Sub(d) Assert.False(Ui.Find(Of CheckBox)(d, "Ck_Annule").Enabled))
    End Sub

    <Fact>
    Public Sub APaymentOfTheWholeBalanceIsRecordedAndTheInvoiceIsPaid()
        Facture(101,
            Sub(d)
                Assert.Contains("Suivi du paiement", Rubriques(d))
                Dim saisie = Paiements(d)
                ' A new payment is prefilled with the balance. The total is 120 and one payment of
                ' 20 is stored, so 120 - 20 = 100,00 €. Saving it gives a TotalPaye of 120 and
                ' leaves 0 to pay.
                Cliquer(saisie, "Btn_NewArticle")
                Assert.Equal("100,00 €", CompteTiers.Texte(saisie, "Txt_MontantPaye"))
                ' "T" is the type code that ends up in CdTypePaiement.
                Ui.Find(Of LabeledComboBox)(saisie, "cmbTypePaiement").SelectedValue = "T"
                Ui.Type(d, Ui.Find(Of Control)(saisie, "Txt_Detail"), "Virement du 15/03")
                Cliquer(saisie, "Btn_AjouterArticle")
                ' Two rows before saving: the stored payment plus the one just added.
                Assert.Equal(2, CompteTiers.Grille(d, "dGrid_Paiements").Rows.Count)
                Cliquer(d, "Btn_Enregistrer")
            End Sub)

        Assert.Equal("T", Valeur("SELECT CdTypePaiement FROM dbo.FAC_PAIEMENT WHERE CdFacture = 101 AND Detail = 'Virement du 15/03'"))
        Assert.Equal(120D, Montant("SELECT TotalPaye FROM dbo.FAC_FACTURE WHERE IdFacture = 101"))
        Assert.Equal(0D, Montant("SELECT ResteAPayer FROM dbo.FAC_FACTURE WHERE IdFacture = 101"))
        Assert.Equal("PA", Valeur("SELECT Statut FROM dbo.FAC_FACTURE WHERE IdFacture = 101"))
        ' After the dialog closes, the account row's short status label reads Payée.
        Assert.Equal("Payée", CompteTiers.Cellule(_Compte, 101, "Col_LibStatutCourt"))
    End Sub

    <Fact>
    Public Sub APaymentAboveTheBalanceIsRefused()
        Facture(101,
            Sub(d)
                Dim saisie = Paiements(d)
                Cliquer(saisie, "Btn_NewArticle")
                ' 150 is more than the 100 left to pay, so it is refused with a message. The grid
                ' keeps its single row, and Save stays disabled because nothing changed.
                Ui.Type(d, Ui.Find(Of Control)(saisie, "Txt_MontantPaye"), "150")
                Cliquer(saisie, "Btn_AjouterArticle")
                Assert.Contains("ne peut être supérieur au montant restant à payer (100,00", UserMessage.LastMessage)
                Assert.Equal(1, CompteTiers.Grille(d, "dGrid_Paiements").Rows.Count)
                Assert.False(Ui.Find(Of Button)(d, "Btn_Enregistrer").Enabled)
            End Sub)

        Assert.Equal(1L, Valeur("SELECT COUNT(*) FROM dbo.FAC_PAIEMENT WHERE CdFacture = 101"))
    End Sub

    ''' <summary>Double-clicks the payment of that row, as a person loads it for editing.</summary>
    Private Shared Sub ChoisirPaiement(d As MajFacture, index As Integer)
        ' The binding source is moved to the row first, so the raised double-click acts on that
        ' payment.
        Ui.Part(Of BindingSource)(d, "dBindPaiements").Position = index
        Ui.Raise(CompteTiers.Grille(d, "dGrid_Paiements"), "OnDoubleClick", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub AModifiedPaymentChangesWhatIsLeftToPay()
        Facture(101,
            Sub(d)
                ChoisirPaiement(d, 0)
                Dim saisie = Paiements(d)
                ' 30 replaces the stored 20, leaving 120 - 30 = 90 to pay, which the account grid
                ' then shows as "90,00 €".
                Ui.Type(d, Ui.Find(Of Control)(saisie, "Txt_MontantPaye"), "30")
                Cliquer(saisie, "Btn_ModifierArticle")
                Cliquer(d, "Btn_Enregistrer")
            End Sub)

        Assert.Equal(30D, Montant("SELECT MontantPaye FROM dbo.FAC_PAIEMENT WHERE CdFacture = 101"))
        Assert.Equal(90D, Montant("SELECT ResteAPayer FROM dbo.FAC_FACTURE WHERE IdFacture = 101"))
        Assert.Equal("90,00 €", CompteTiers.Cellule(_Compte, 101, "Col_ResteAPayer"))
    End Sub

    <Fact>
    Public Sub ADeletedPaymentIsOwedAgain()
        Facture(101,
            Sub(d)
                ChoisirPaiement(d, 0)
                ' Deleting the only payment brings the amount left back to the full 120 and
                ' NbPaiements to 0.
                Cliquer(Paiements(d), "Btn_SupprimerArticle")
                Cliquer(d, "Btn_Enregistrer")
            End Sub)

        Assert.Equal(0L, Valeur("SELECT COUNT(*) FROM dbo.FAC_PAIEMENT WHERE CdFacture = 101"))
        Assert.Equal(120D, Montant("SELECT ResteAPayer FROM dbo.FAC_FACTURE WHERE IdFacture = 101"))
        Assert.Equal(0, CInt(Valeur("SELECT NbPaiements FROM dbo.FAC_FACTURE WHERE IdFacture = 101")))
    End Sub

    <Fact>
    Public Sub AValidatedPaymentKeepsItsAmountAndCannotBeDeleted()
        ' Gives the payment a validation date and a bordereau before opening. Such a payment
        ' cannot be deleted, and its amount becomes read-only.
        Db.Execute("UPDATE dbo.FAC_PAIEMENT SET DtValidation = '2024-02-20', CdBordereau = 4 WHERE CdFacture = 101")
        Facture(101,
            Sub(d)
                ChoisirPaiement(d, 0)
                Dim saisie = Paiements(d)
                Assert.False(Ui.Find(Of Button)(saisie, "Btn_SupprimerArticle").Enabled)
                Assert.True(Ui.Find(Of LabeledTextBox)(saisie, "Txt_MontantPaye").ReadOnly)
            End Sub)
    End Sub

    <Fact>
    Public Sub AChequeAnomalyLetterIsPrintedThenReprintedThenReminded()
        ' Taken before printing, so Documents(debut) returns only the documents made during this
        ' test.
        Dim debut = Date.Now
        FactureDeCommande(
            Sub(d)
                Rubrique(d, "Editions")
                Cliquer(d, "Btn_PrintAnomalieCheque")
                Dim editions = CompteTiers.Grille(d, "dGrid_Editions")
                Assert.Equal(1, editions.Rows.Count)

                ' The reprint makes a document but adds no grid row: after the reminder the grid
                ' holds two rows, the letter and "Relance 1".
                Cliquer(d, "Btn_Reedition")
                Cliquer(d, "Btn_PrintRelance")
                Assert.Equal(2, editions.Rows.Count)
                Assert.Equal("Relance 1", editions.Rows(1).Cells("Col_LblRelance").FormattedValue)
            End Sub)

        Dim docs = CompteTiers.Documents(debut).Where(Function(x) x.Contains("CARAE-24-000107") AndAlso x.Contains("Lettre d'anomalie chèque")).ToList
        ' Three documents in all: the letter, its reprint and reminder no. 1. The database keeps
        ' two history rows linked to 107, and one follow-up row is flagged as a reprint.
        Assert.Equal(3, docs.Count)
        Assert.Contains(docs, Function(x) x.Contains("Réédition"))
        Assert.Contains(docs, Function(x) x.Contains("Relance n° 1"))
        Assert.Equal(2L, Valeur("SELECT COUNT(*) FROM dbo.FAC_EDI_HISTO WHERE TypeLien = 'FAC' AND ExtLinkID = 107"))
        Assert.Equal(1L, Valeur("SELECT COUNT(*) FROM dbo.FAC_EDI_SUIVI WHERE EstReedition <> 0"))
    End Sub

    <Fact>
    Public Sub OnlyTheLastEditionOfAChainIsDeleted()
        FactureDeCommande(
            Sub(d)
                Rubrique(d, "Editions")
                Cliquer(d, "Btn_PrintAnomalieCheque")
                Cliquer(d, "Btn_PrintRelance")
                Dim editions = Ui.Part(Of BindingSource)(d, "dBindEditions")
                ' The letter sits at position 0 and is followed by its reminder, so it cannot be
                ' deleted. Deleting the reminder at position 1 makes the letter the last of the
                ' chain, and Delete becomes available for it.
                editions.Position = 0
                Assert.False(Ui.Find(Of Button)(d, "Btn_Supprimer").Enabled)
                editions.Position = 1
                Cliquer(d, "Btn_Supprimer")
                Assert.Equal(1, editions.Count)
                editions.Position = 0
                Assert.True(Ui.Find(Of Button)(d, "Btn_Supprimer").Enabled)
            End Sub)

        ' The reminder's history row (Rang 1) is gone, and only the letter's row for 107 is left.
        Assert.Equal(0L, Valeur("SELECT COUNT(*) FROM dbo.FAC_EDI_HISTO WHERE Rang = 1"))
        Assert.Equal(1L, Valeur("SELECT COUNT(*) FROM dbo.FAC_EDI_HISTO WHERE ExtLinkID = 107"))
    End Sub

    <Fact>
    Public Sub ASecondAnomalyLetterIsAskedFor()
        FactureDeCommande(
            Sub(d)
                Rubrique(d, "Editions")
                Cliquer(d, "Btn_PrintAnomalieCheque")
                ' Asking for a second letter brings up a question. Answering No means nothing more
                ' is printed, so one history row remains.
                UserMessage.AutoResponse = UserMessageResponse.No
                Cliquer(d, "Btn_PrintAnomalieCheque")
                Assert.StartsWith("Une lettre d'anomalie ch", UserMessage.LastMessage)
            End Sub)

        Assert.Equal(1L, Valeur("SELECT COUNT(*) FROM dbo.FAC_EDI_HISTO WHERE ExtLinkID = 107"))
    End Sub

    <Fact>
    Public Sub TheTitleShowsItsOwnNumberAndYear()
        ' The title number is shown as number/year, here "901/24".
        FactureDeCommande(Sub(d) Assert.Equal("901/24", CompteTiers.Texte(d, "Txt_NumTitre")))
    End Sub

    <Fact>
    Public Sub TheTitlesLastReminderIsShown()
        FactureDeCommande(
            Sub(d)
                Rubrique(d, "Suivi de la facture")
                Assert.True(Ui.Find(Of Control)(d, "txtTypeRelance").Visible)
                Assert.Equal("Relance n°2", CompteTiers.Texte(d, "txtTypeRelance"))
                ' The title's last reminder is shown in the invoice-follow-up section with its
                ' label and date.
                Assert.Equal(#2025-09-01#, Ui.Find(Of LabeledDateSelector)(d, "txtDtDernRelance").Value)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheDebitDateIsTheSettlementDateOfTheInvoicesRequest()
        ' Creates a billing request with a settlement date and ties invoice 101 to it as type P.
        ' The debit date picker then shows that settlement date, 15/02/2024.
        Db.Execute("INSERT INTO dbo.FAC_DEMANDE_FACTURATION (IdDemFact, CdOrganisme, Annee, NumeroOrdre, TypeFacture, DtCreation, DtReglement) VALUES (1, 'CARAE', '24', 1, 'P', '20/01/2024', '15/02/2024')")
        Db.Execute("UPDATE dbo.FAC_FACTURE SET TypeFacture = 'P', CdDemandeFact = 1 WHERE IdFacture = 101")
        Facture(101, Sub(d) Assert.Equal(#2024-02-15#, Ui.Find(Of LabeledDateSelector)(d, "DtPick_DtPrel").Value))
    End Sub

    <Fact>
    Public Sub TheTitleDetailIsPrintedOnce()
        Dim debut = Date.Now
        FactureDeCommande(
            Sub(d)
                Rubrique(d, "Editions")
                Cliquer(d, "btnImprDetailTitre")
                ' The button disables itself after one print, so the detail cannot be printed
                ' twice from the same dialog.
                Assert.False(Ui.Find(Of Button)(d, "btnImprDetailTitre").Enabled)
            End Sub)

        Dim doc = CompteTiers.Documents(debut).First(Function(x) x.Contains("CARAE-24-000107") AndAlso x.Contains("Copie détail du titre"))
        ' The printed copy carries the title number and the invoice's 120,00 € total.
        Assert.Contains("901/24", doc)
        Assert.Contains("120,00 €", doc)
    End Sub

End Class
