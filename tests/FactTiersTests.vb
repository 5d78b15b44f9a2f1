Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports GallaTor.Winforms.KryptonToolkit.Forms
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.CompteTiers
Imports Lordaren.InterServices.Objets
Imports Lordaren.Winforms.KryptonToolkit.Controls
Imports Xunit

''' <summary>FactTiers: a tiers' invoices, the account state per organisme, the dialogs behind the rows, the unpaid lists, the Octagri links.</summary>
Public Class FactTiersTests
    Implements IDisposable

    Private ReadOnly _Form As Form

    Public Sub New()
        CompteTiers.Charger()
        _Form = CompteTiers.Compte()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Form.Dispose()
    End Sub

    Private Function Etat(nom As String) As String
        Return Ui.Find(Of Control)(_Form, nom).Text.Replace(ChrW(160), " "c).Replace(ChrW(8239), " "c)
    End Function

    Private Sub ChoisirOrganisme(code As String)
        Ui.Find(Of OrganismeSelector)(Ui.Find(Of Control)(_Form, "grpEtatCompte"), "ctlOrganisme").Organisme = Organisme.GetOrganisme(code)
        Application.DoEvents()
    End Sub

    ''' <summary>Searches the invoice of that number, year and organisme CARAE.</summary>
    Private Sub RechercherFacture(numero As String, annee As Integer)
        Dim recherche = Ui.Find(Of Control)(_Form, "ctlFindTiers")
        Ui.Find(Of RadioButton)(recherche, "rdoNumFact").Checked = True
        Ui.Find(Of TextBox)(recherche, "txtNumFact").Text = numero
        Ui.Find(Of AnneeSelector)(recherche, "ctlAnnee").Annee = New GallaTor.TimeDateHelpers.Annee(annee)
        Ui.Find(Of OrganismeSelector)(recherche, "ctlOrganisme").Organisme = Organisme.GetOrganisme("CARAE")
        CompteTiers.Cliquer(recherche, "Btn_Rechercher")
    End Sub

    ''' <summary>Prints the unpaid list of that button (the first organisme entry) and returns the document of the tiers.</summary>
    Private Function ImprimerImpayes(bouton As String) As String
        Dim debut = Date.Now
        CompteTiers.Dans(Of Global.Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Editions.PrintEtatFactureImpayeTiers)(
            Sub() CompteTiers.Cliquer(_Form, bouton),
            Sub(d) CompteTiers.Cliquer(d, "btnImprimer"))
        Return CompteTiers.Documents(debut).First(Function(x) x.Contains("Liste des factures impayées - 67 123 456"))
    End Function

    <Fact>
    Public Sub FindingATiersListsItsInvoicesAndTheAccountStateOfTheOrganismeChosen()
        Assert.Equal(6, CompteTiers.Grille(_Form).Rows.Count)
        Assert.Contains("Nb factures : 6", Ui.Status(_Form))
        Assert.Equal("67 123 456", Etat("lblNumTiers"))
        Assert.Equal("E123", Etat("lblCodeOctagri"))
        Assert.True(Ui.Find(Of Control)(_Form, "lblCheptelFlague").Visible)

        ChoisirOrganisme("CARAE")
        Assert.Equal("1", Etat("Lbl_Tbl_Row_Att_NbFact"))
        Assert.StartsWith("30,00", Etat("Lbl_Tbl_Row_Att_Somme"))
        Assert.Equal("1", Etat("Lbl_Tbl_Row_Paye_NbFact"))
        Assert.StartsWith("50,00", Etat("Lbl_Tbl_Row_Paye_Somme"))
        Assert.Equal("2", Etat("Lbl_Tbl_Row_Impaye_NbFact"))
        Assert.StartsWith("220,00", Etat("Lbl_Tbl_Row_Impaye_Somme"))

        ChoisirOrganisme("GDS67")
        Assert.Equal("1", Etat("Lbl_Tbl_Row_Annule_NbFact"))
        Assert.Equal("0", Etat("Lbl_Tbl_Row_Impaye_NbFact"))
    End Sub

    <Fact>
    Public Sub FindingAnInvoiceByItsNumberListsTheInvoicesOfItsTiers()
        RechercherFacture("13", 2024)

        Assert.Equal(6, CompteTiers.Grille(_Form).Rows.Count)
        Assert.Equal("67 123 456", Etat("lblNumTiers"))
    End Sub

    <Fact>
    Public Sub AnInvoiceNumberUnknownForThatYearGivesTheNotFoundMessage()
        RechercherFacture("13", 2023)

        Assert.Contains("La facture n", GallaTor.UI.Core.UserMessage.LastMessage)
        Assert.Contains("2023 n'existe pas", GallaTor.UI.Core.UserMessage.LastMessage)
        Assert.Equal(0, CompteTiers.Grille(_Form).Rows.Count)
    End Sub

    <Fact>
    Public Sub AnInvoiceWhoseTiersTheRegistryNoLongerHoldsIsFoundWithoutATiers()
        Db.Execute("UPDATE dbo.FAC_FACTURE SET NumTiers = '67999999' WHERE IdFacture = 102")
        RechercherFacture("13", 2024)

        Assert.False(Ui.Find(Of Control)(_Form, "lblCheptelFlague").Visible)
        Assert.False(Ui.Find(Of Control)(_Form, "lblNumTiers").Visible)
        Assert.Contains("Nb factures : 0", Ui.Status(_Form))
    End Sub

    <Fact>
    Public Sub ATiersThatDoesNotExistGivesTheNotFoundMessageAndEmptiesTheAccount()
        CompteTiers.Rechercher(_Form, "67555555")

        Assert.Contains("Le tiers <67 555 555> n'existe pas.", GallaTor.UI.Core.UserMessage.LastMessage)
        Assert.Equal(0, CompteTiers.Grille(_Form).Rows.Count)
        Assert.False(Ui.Find(Of Control)(_Form, "lblCheptelFlague").Visible)
    End Sub

    <Fact>
    Public Sub AnInvoiceCancelledInItsDialogIsRefreshedInTheListAndTheAccount()
        ChoisirOrganisme("CARAE")
        CompteTiers.Dans(Of MajFacture)(
            Sub() CompteTiers.Ouvrir(_Form, 103),
            Sub(d)
                Ui.Find(Of CheckBox)(d, "Ck_Annule").Checked = True
                Ui.Type(d, Ui.Find(Of Control)(d, "Txt_MotifAnnulation"), "Doublon")
                CompteTiers.Cliquer(d, "Btn_Enregistrer")
            End Sub)

        Assert.Equal(True, CompteTiers.Ligne(_Form, 103).Cells("Col_Annule").Value)
        Assert.Equal("Annulée", CompteTiers.Cellule(_Form, 103, "Col_LibStatutCourt"))
        Assert.Equal("0", Etat("Lbl_Tbl_Row_Att_NbFact"))
        Assert.Equal("1", Etat("Lbl_Tbl_Row_Annule_NbFact"))
        Assert.Equal(6, CompteTiers.Grille(_Form).Rows.Count)
    End Sub

    <Fact>
    Public Sub TheOrderBehindARowOpensInTheOrderDialog()
        CompteTiers.Dans(Of Commandes.MajCommande)(
            Sub() CompteTiers.Ouvrir(_Form, 107),
            Sub(d) Assert.Equal(31, Ui.Part(Of Global.Lordaren.Facturation.Objets.Commande)(d, "_Commande").IdCommande))
    End Sub

    <Fact>
    Public Sub TheCotisationBehindARowOpensAndItsSavingRefreshesTheRow()
        Dim avant = CompteTiers.Ligne(_Form, 105).DataBoundItem
        CompteTiers.Dans(Of MajCotisation)(
            Sub() CompteTiers.Ouvrir(_Form, 105),
            Sub(d)
                Assert.Equal("CAIAE-24-000105", CompteTiers.Texte(d, "txtFacture"))
                Ui.Type(d, Ui.Find(Of Control)(d, "txtCommentaire"), "Cotisation revue")
                CompteTiers.Cliquer(d, "Btn_Enregistrer")
            End Sub)

        Assert.Equal("Cotisation revue", Db.Scalar("SELECT Commentaire FROM dbo.FAC_COMPL_COTISATION WHERE IdComplCotisation = 7"))
        Assert.NotSame(avant, CompteTiers.Ligne(_Form, 105).DataBoundItem)
        Assert.Equal(6, CompteTiers.Grille(_Form).Rows.Count)
    End Sub

    <Fact>
    Public Sub TheUnpaidListOfTheBreedingOrganismesIsPrinted()
        Dim doc = ImprimerImpayes("btnPrintListeFactImpaye")
        Assert.Contains("CARAE-24-000101", doc)
        Assert.Contains("CAIAE-24-000105", doc)
        Assert.Contains("CARAE-24-000107", doc)
        Assert.DoesNotContain("CARAE-24-000102", doc)
        Assert.DoesNotContain("CARAE-24-000103", doc)
        Assert.Contains("Total des impayés : 300,00 € (3 facture(s))", doc)
        Assert.DoesNotContain("passeports", doc)
    End Sub

    <Fact>
    Public Sub TheUnpaidListForFlaggedPassportsSaysThePassportsWait()
        Dim doc = ImprimerImpayes("btnPrintListeFactImpayeFlagPasseports")
        Assert.Contains("Cheptel flagué : les passeports", doc)
        Assert.Contains("CARAE-24-000101", doc)
    End Sub

    <Fact>
    Public Sub TheOctagriLinksOpenTheCompanyTheOnlyOrderOrTheOrderChosen()
        Dim ouverts = CompteTiers.Liens(
            Sub()
                Ui.Raise(Ui.Find(Of Control)(_Form, "lblCodeOctagri"), "OnClick", EventArgs.Empty)

                Ui.Part(Of BindingSource)(_Form, "dBindFactures").Position = CompteTiers.Ligne(_Form, 103).Index
                CompteTiers.Cliquer(_Form, "btnLinkCdeOctagri")

                Ui.Part(Of BindingSource)(_Form, "dBindFactures").Position = CompteTiers.Ligne(_Form, 101).Index
                CompteTiers.Dans(Of Compta.ChoixCdeOctagri)(
                    Sub() CompteTiers.Cliquer(_Form, "btnLinkCdeOctagri"),
                    Sub(d)
                        Assert.Contains("Nb commandes Octagri : 2", Ui.Status(d))
                        Ui.Part(Of BindingSource)(d, "dbindCommandes").Position = 1
                        CompteTiers.Cliquer(d, "btnLinkCdeOctagri")
                    End Sub)
            End Sub)

        Assert.Equal({"http://localhost/octagri/entreprise/E123", "http://localhost/octagri/commande/RDO-2", "http://localhost/octagri/commande/RDO-2"}, ouverts)
        Ui.Part(Of BindingSource)(_Form, "dBindFactures").Position = CompteTiers.Ligne(_Form, 105).Index
        Assert.False(Ui.Find(Of Button)(_Form, "btnLinkCdeOctagri").Enabled)
    End Sub

End Class
