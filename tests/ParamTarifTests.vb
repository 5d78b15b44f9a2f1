Imports System.IO
Imports GallaTor.Common
Imports GallaTor.UI.Core
Imports GallaTor.UI.Specialized
Imports Lordaren.Facturation.Editions.Etats
Imports Lordaren.Facturation.Objets
Imports Lordaren.InterServices.Objets
Imports Lordaren.Winforms.KryptonToolkit.Controls
Imports Xunit

''' <summary>ParamTarif: the article categories of an organisme, their references and the references' tariffs.</summary>
Public Class ParamTarifTests
    Implements IDisposable

    ''' <summary>The year of the tariff a carry-over starts from (the one in force three months ago).</summary>
    Private Shared ReadOnly Annee As Integer = Date.Today.AddMonths(-3).Year

    Private ReadOnly _Form As Form

    Public Sub New()
        Db.Reset()
        ' The insert has no column list, so the values follow the table's column order. The
        ' fixture expects OLD to stay hidden until hidden categories are shown, and VIDE to have
        ' no reference.
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_ARTICLE VALUES ('CARAE','ADH','Adhésions'), ('CARAE','OLD','Ancienne gamme'), ('CARAE','VIDE','Sans référence'), ('GDS67','AUT','Autre')")
        ' Reference 102 has no CodeExterne, which is why the external link is disabled when it is
        ' current.
        Db.Execute("INSERT INTO dbo.FAC_REF_ARTICLE (IdReference, CdOrganisme, CdCategorie, LibelleReference, CodeExterne) VALUES (101,'CARAE','ADH','Adhésion annuelle','ADH-01'), (102,'CARAE','ADH','Carte de membre',NULL), (201,'CARAE','OLD','Ancien produit',NULL)")
        ' The sequence is set to 201, so the next id it gives is 202. That is the id a reference
        ' typed with number 0 receives.
        Db.Execute("SELECT setval(pg_get_serial_sequence('dbo.fac_ref_article', 'idreference'), 201)")
        ' The TVA sector and the budget account are looked up by their codes in the CAR ledger, so
        ' the test does not depend on their ids. The tariff covers the whole year Annee at 120 HT.
        ' With 20 % tax that gives 24,00 € and 144,00 € TTC on the printed list.
        Db.Execute("INSERT INTO dbo.FAC_TARIF_ARTICLE (CdOrganisme, CdCategorie, CdReference, Libelle, MontantUnitHT, DtDebValidite, DtFinValidite, CdSecteurTva, CdCompteBudgetaire) " &
                   "SELECT 'CARAE','ADH',101,'Adhésion',120,@p0,@p1,(SELECT IdSecteurTva FROM dbo.FAC_SECTEUR_TVA WHERE CdComptabilite = 'CAR' AND Code = 'N'),(SELECT IdCompteBudgetaire FROM dbo.FAC_COMPTE_BUDGETAIRE WHERE CdComptabilite = 'CAR' AND Code = '706200')",
                   New Date(Annee, 1, 1), New Date(Annee, 12, 31))
        ' The tariff of reference 201 has no sector and no account, and its validity ended long
        ' ago.
        Db.Execute("INSERT INTO dbo.FAC_TARIF_ARTICLE (CdOrganisme, CdCategorie, CdReference, Libelle, MontantUnitHT, DtDebValidite, DtFinValidite) VALUES ('CARAE','OLD',201,'Ancien tarif',10,'01/01/2010','31/12/2010')")
        _Form = Ui.Open("ParamTarif")
        Ui.Find(Of OrganismeSelector)(_Form, "ctlOrg_Organisme").Organisme = Organisme.GetOrganisme("CARAE")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Form.Dispose()
    End Sub

#Region "Working the screen"

    Private Sub Click(name As String)
        Ui.Find(Of Button)(_Form, name).PerformClick()
        Application.DoEvents()
    End Sub

    Private Function Enabled(name As String) As Boolean
        Return Ui.Find(Of Button)(_Form, name).Enabled
    End Function

    Private Sub Type(name As String, text As String)
        Ui.Type(_Form, Ui.Find(Of Control)(_Form, name), text)
    End Sub

    Private Sub Pick(name As String, value As Date)
        ' The date picker sits inside the labeled control. ValidateChildren makes the form
        ' validate its controls after the value changes and before the next step.
        Ui.Find(Of Control)(_Form, name).Controls.OfType(Of DateTimePicker).Single.Value = value
        _Form.ValidateChildren()
    End Sub

    Private Sub Choose(name As String, value As Object)
        Dim combo = Ui.Find(Of Control)(_Form, name).Controls.OfType(Of ComboBox).Single
        ' The item is matched with Object.Equals on its value, so the argument must have the same
        ' type as the stored value, hence the CInt calls. A value that is not found gives index
        ' -1, and that clears the selection.
        combo.SelectedIndex = combo.Items.Cast(Of ComboItem).ToList.FindIndex(Function(i) Object.Equals(i.Value, value))
        _Form.ValidateChildren()
    End Sub

    Private Sub Tick(name As String)
        Ui.Find(Of CheckBox)(_Form, name).Checked = True
        ' DoEvents processes the messages posted by the checkbox change before the grids are read.
        Application.DoEvents()
    End Sub

    Private Sub Current(source As String, index As Integer)
        Ui.Part(Of BindingSource)(_Form, source).Position = index
        ' Changing the position also refreshes the dependent grids, which tests rely on before
        ' reading them.
        Application.DoEvents()
    End Sub

    Private Sub OpenRow(grid As String, source As String, index As Integer)
        Current(source, index)
        Ui.Raise(Ui.Find(Of DataGridView)(_Form, grid), "OnDoubleClick", EventArgs.Empty)
    End Sub

    Private Function Rows(grid As String) As List(Of String)
        ' Each grid shows its label in a differently named column. Any grid other than the
        ' categories and references is read through Col_Libelle.
        Dim column = If(grid = "dGrid_CategorieArticle", "Col_LibCategorie", If(grid = "dGrid_ReferenceArticle", "colLibReference", "Col_Libelle"))
        Return Ui.Find(Of DataGridView)(_Form, grid).Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(column).FormattedValue)).ToList
    End Function

    Private Shared Function Tarifs(reference As Integer) As Long
        ' The count is read from the database rather than the grid, so it also counts tariffs the
        ' grid does not show.
        Return CLng(Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_TARIF_ARTICLE WHERE CdReference = @p0", reference))
    End Function

#End Region

    <Fact>
    Public Sub ActiveCategoriesReferencesAndTariffsAreListed()
        Assert.Equal({"Adhésions", "Sans référence"}, Rows("dGrid_CategorieArticle"))
        Assert.Equal({"Adhésion annuelle", "Carte de membre"}, Rows("dGrid_ReferenceArticle"))
        Assert.Equal({"Adhésion"}, Rows("dGrid_TarifArticle"))
        ' OLD is counted as hidden. The two type tarifs are the references of ADH, and the one
        ' tariff is reference 101's.
        Assert.Contains("Nb catégories : 2 (+ 1 cachées)   -   Nb type tarifs : 2 (+ 0 cachés)   -   Nb Tarifs : 1", Ui.Status(_Form))
    End Sub

    <Fact>
    Public Sub InactiveCategoriesAndReferencesAreShownOnRequest()
        Tick("ckShowHiddenCategories")
        Assert.Equal({"Adhésions", "Ancienne gamme", "Sans référence"}, Rows("dGrid_CategorieArticle"))
        ' Once shown, OLD sits at position 1. Its only reference is hidden until hidden references
        ' are shown too.
        Current("dBind_Categorie", 1)
        Assert.Empty(Rows("dGrid_ReferenceArticle"))
        Tick("ckShowHiddenReferences")
        Assert.Equal({"Ancien produit"}, Rows("dGrid_ReferenceArticle"))
        Assert.Equal({"Ancien tarif"}, Rows("dGrid_TarifArticle"))
    End Sub

    <Fact>
    Public Sub NewCategoryIsSaved()
        Click("Btn_NewCategorie")
        Type("Txt_IDCategorie", "FORM")
        Type("Txt_LibCategorie", "Formations")
        Click("Btn_AjouterCategorie")
        ' The new category is visible in the grid, alongside ADH and VIDE.
        Assert.Equal(3, Rows("dGrid_CategorieArticle").Count)
        Assert.Equal("Formations", Db.Scalar("SELECT LibelleCategorie FROM dbo.FAC_CATEGORIE_ARTICLE WHERE CdOrganisme = 'CARAE' AND IdCategorie = 'FORM'"))
    End Sub

    <Fact>
    Public Sub CategoryCodeAlreadyTakenIsRefused()
        Click("Btn_NewCategorie")
        Type("Txt_IDCategorie", "ADH")
        Type("Txt_LibCategorie", "Doublon")
        Click("Btn_AjouterCategorie")
        Assert.Contains("ADH existe déjà", UserMessage.LastMessage)
        ' The duplicate code is refused, and the existing label is not overwritten.
        Assert.Equal("Adhésions", Db.Scalar("SELECT LibelleCategorie FROM dbo.FAC_CATEGORIE_ARTICLE WHERE CdOrganisme = 'CARAE' AND IdCategorie = 'ADH'"))
    End Sub

    <Fact>
    Public Sub ModifiedCategoryIsSavedAndKeepsItsCode()
        OpenRow("dGrid_CategorieArticle", "dBind_Categorie", 0)
        ' When a category is edited, its code box is disabled, which keeps the key unchanged.
        Assert.False(Ui.Find(Of Control)(_Form, "Txt_IDCategorie").Controls.OfType(Of TextBoxBase).Single.Enabled)
        Type("Txt_LibCategorie", "Adhésions et cartes")
        Click("Btn_ModifierCategorie")
        Assert.Equal("Adhésions et cartes", Db.Scalar("SELECT LibelleCategorie FROM dbo.FAC_CATEGORIE_ARTICLE WHERE CdOrganisme = 'CARAE' AND IdCategorie = 'ADH'"))
        Assert.Equal("Adhésions et cartes", Rows("dGrid_CategorieArticle")(0))
    End Sub

    <Fact>
    Public Sub OnlyACategoryWithoutReferencesIsDeleted()
        OpenRow("dGrid_CategorieArticle", "dBind_Categorie", 0)
        ' ADH has references, so its delete button is disabled.
        Assert.False(Enabled("Btn_SupprimerCategorie"))
        OpenRow("dGrid_CategorieArticle", "dBind_Categorie", 1)
        ' VIDE has no reference, so it can be deleted.
        Click("Btn_SupprimerCategorie")
        Assert.Equal({"Adhésions"}, Rows("dGrid_CategorieArticle"))
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_CATEGORIE_ARTICLE WHERE IdCategorie = 'VIDE'"))
    End Sub

    <Fact>
    Public Sub NewReferenceIsSavedUnderTheNumberTypedAndTheEditorIsCleared()
        Click("Btn_NewReference")
        Type("Txt_IDReference", "150")
        Type("Txt_LibReference", "Badge")
        Choose("cmbTypeSpecial", "FDP")
        Click("Btn_AjouterReference")
        ' The typed number becomes IdReference. The reference is saved under the current category
        ' ADH with the special type that was chosen.
        Assert.Equal("Badge", Db.Scalar("SELECT LibelleReference FROM dbo.FAC_REF_ARTICLE WHERE IdReference = 150 AND CdOrganisme = 'CARAE' AND CdCategorie = 'ADH' AND TypeSpecial = 'FDP'"))
        Assert.Equal(3, Rows("dGrid_ReferenceArticle").Count)
        ' The reference editor is back to its empty state, ready for a new reference.
        Assert.False(Enabled("Btn_AjouterReference"))
        Assert.True(Enabled("Btn_NewReference"))
        ' A reference left at 0 is numbered after the highest one.
        Click("Btn_NewReference")
        Type("Txt_LibReference", "Fanion")
        Click("Btn_AjouterReference")
        ' Here the number box is left at 0, and the saved id comes from the sequence: 202.
        Assert.Equal(202, Db.Scalar("SELECT IdReference FROM dbo.FAC_REF_ARTICLE WHERE LibelleReference = 'Fanion'"))
    End Sub

    <Fact>
    Public Sub ReferenceTheDatabaseRefusesIsClearedFromItsEditor()
        Current("dBind_Categorie", 1)
        Click("Btn_NewReference")
        Type("Txt_LibReference", "Badge")
        ' Meanwhile, the category is deleted elsewhere.
        Db.Execute("DELETE FROM dbo.FAC_CATEGORIE_ARTICLE WHERE IdCategorie = 'VIDE'")
        Click("Btn_AjouterReference")
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_REF_ARTICLE WHERE LibelleReference = 'Badge'"))
        Assert.False(Enabled("Btn_AjouterReference"))
        ' After the refusal, the editor is back to the state it has before New is clicked.
        Assert.True(Enabled("Btn_NewReference"))
    End Sub

    <Fact>
    Public Sub ModifiedReferenceIsSaved()
        ' The offer is inserted after the screen has loaded.
        Db.Execute("INSERT INTO dbo.FAC_OFFRE_SERVICE (CdOrganisme, TypeContrat, Intitule) VALUES ('CARAE','TR','Vie associative')")
        Ui.Find(Of OrganismeSelector)(_Form, "ctlOrg_Organisme").Organisme = Organisme.GetOrganisme("CRAEL")
        ' Switching to another organisme and back reloads the screen, so the offer combo now holds
        ' the new offer.
        Ui.Find(Of OrganismeSelector)(_Form, "ctlOrg_Organisme").Organisme = Organisme.GetOrganisme("CARAE")
        OpenRow("dGrid_ReferenceArticle", "dBind_Reference", 1)
        Type("txtCodeExterne", "CARTE")
        Type("txtRefFournisseur", "F-12")
        ' The seeded data holds only one offer, so the scalar query returns its id.
        Choose("cmbOffreService", CInt(Db.Scalar("SELECT IdOffreService FROM dbo.FAC_OFFRE_SERVICE")))
        Ui.Find(Of CheckBox)(_Form, "ckEstArticleCotisation").Checked = True
        _Form.ValidateChildren()
        Click("Btn_ModifierReference")
        ' A checked box is saved as -1, the integer value of True in Visual Basic.
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_REF_ARTICLE WHERE IdReference = 102 AND CodeExterne = 'CARTE' AND ReferenceFournisseur = 'F-12' AND EstArticleCotisation = -1 AND CdOffreService IS NOT NULL"))
        Assert.Equal("Vie associative", Ui.Find(Of DataGridView)(_Form, "dGrid_ReferenceArticle").Rows(1).Cells("colOffreServiceIntitule").FormattedValue)
    End Sub

    <Fact>
    Public Sub OnlyAReferenceWithoutTariffsIsDeleted()
        OpenRow("dGrid_ReferenceArticle", "dBind_Reference", 0)
        Assert.False(Enabled("Btn_SupprimerReference"))
        OpenRow("dGrid_ReferenceArticle", "dBind_Reference", 1)
        Click("Btn_SupprimerReference")
        Assert.Equal({"Adhésion annuelle"}, Rows("dGrid_ReferenceArticle"))
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_REF_ARTICLE WHERE IdReference = 102"))
    End Sub

    <Fact>
    Public Sub NewTariffFollowsTheLastOneAndIsSaved()
        Click("Btn_NewTarif")
        ' A new tariff proposes to start on the day after the current tariff ends. The current
        ' tariff ends on the last day of Annee, so the proposed start is the first day of Annee +
        ' 1.
        Assert.Equal(New Date(Annee + 1, 1, 1), Ui.Find(Of GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector)(_Form, "DtPick_DtDebValidite").Value)
        Type("Txt_Libelle", "Adhésion " & (Annee + 1))
        ' The comma is the decimal separator, so "125,5" is read as 125.5.
        Type("Txt_MontantUnitHT", "125,5")
        Pick("DtPick_DtFinValidite", New Date(Annee + 1, 12, 31))
        Click("Btn_AjouterTarif")
        Assert.Equal(2, Rows("dGrid_TarifArticle").Count)
        ' The billing rhythm and the TVA sector are filled in without the test choosing them.
        Assert.Equal(125.5D, CDec(Db.Scalar("SELECT MontantUnitHT FROM dbo.FAC_TARIF_ARTICLE WHERE CdReference = 101 AND DtDebValidite = @p0 AND DtFinValidite = @p1 AND RythmeFacturation = 'P' AND CdSecteurTva > 0",
                                            New Date(Annee + 1, 1, 1), New Date(Annee + 1, 12, 31))))
    End Sub

    <Fact>
    Public Sub NewTariffReplacesAnOpenEndedOneFromToday()
        ' Reference 102 gets a tariff with no end date.
        Db.Execute("INSERT INTO dbo.FAC_TARIF_ARTICLE (CdOrganisme, CdCategorie, CdReference, Libelle, MontantUnitHT, DtDebValidite) VALUES ('CARAE','ADH',102,'Carte',5,'01/01/2020')")
        Current("dBind_Reference", 1)
        Click("Btn_NewTarif")
        ' When the current tariff has no end, the proposed start is today.
        Assert.Equal(Date.Today, Ui.Find(Of GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector)(_Form, "DtPick_DtDebValidite").Value)
        Type("Txt_MontantUnitHT", "7")
        Click("Btn_AjouterTarif")
        Assert.Equal(2L, Tarifs(102))
        Dim carte = ReferenceArticle.GetReferenceArticle(102)
        ' Today the new price of 7 is in force, while yesterday still returns the old 5. The open
        ' tariff is therefore closed before today and kept, which is why the reference has 2
        ' tariffs.
        Assert.Equal(7D, TarifArticle.Load(DateOnly.FromDateTime(Date.Today), carte).MontantUnitHT)
        Assert.Equal(5D, TarifArticle.Load(DateOnly.FromDateTime(Date.Today.AddDays(-1)), carte).MontantUnitHT)
    End Sub

    <Fact>
    Public Sub ZeroTariffIsSavedOnlyOnceConfirmed()
        Click("Btn_NewTarif")
        Type("Txt_Libelle", "Adhésion offerte")
        ' The confirmation of a zero amount is answered No first, and the tariff is not saved.
        UserMessage.AutoResponse = UserMessageResponse.No
        Click("Btn_AjouterTarif")
        Assert.Contains("est à 0,00 €.", UserMessage.LastMessage)
        Assert.Equal(1L, Tarifs(101))
        UserMessage.AutoResponse = UserMessageResponse.Yes
        Click("Btn_AjouterTarif")
        ' Answered Yes, the same zero tariff is saved once.
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_TARIF_ARTICLE WHERE Libelle = 'Adhésion offerte' AND MontantUnitHT = 0"))
    End Sub

    <Fact>
    Public Sub ModifiedTariffIsSaved()
        OpenRow("dGrid_TarifArticle", "dBind_Tarif", 0)
        Type("Txt_MontantUnitHT", "130")
        Choose("cmbSectionAnalytique", CInt(Db.Scalar("SELECT IdCompteAnalytique FROM dbo.FAC_COMPTE_ANALYTIQUE WHERE CdComptabilite = 'CAR' AND Code = 'CONS'")))
        Click("Btn_ModifierTarif")
        ' The budget account from the seed is kept alongside the newly chosen analytical account.
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_TARIF_ARTICLE WHERE CdReference = 101 AND MontantUnitHT = 130 AND CdCompteAnalytique > 0 AND CdCompteBudgetaire > 0"))
        Assert.Equal("CONS", Ui.Find(Of DataGridView)(_Form, "dGrid_TarifArticle").Rows(0).Cells("colCompteReferenceComptaAnalytique").FormattedValue)
    End Sub

    <Fact>
    Public Sub TaxRateFollowsTheChosenSector()
        OpenRow("dGrid_TarifArticle", "dBind_Tarif", 0)
        Choose("cmbSecteurTva", CInt(Db.Scalar("SELECT IdSecteurTva FROM dbo.FAC_SECTEUR_TVA WHERE CdComptabilite = 'CAR' AND Code = 'R'")))
        ' Choosing sector R shows a 10 % rate. The expected text is formatted with the current
        ' culture's P1 format, so the comparison follows that culture.
        Assert.Equal(0.1D.ToString("P1"), Ui.Find(Of Control)(_Form, "Txt_TauxTVA").Controls.OfType(Of TextBoxBase).Single.Text)
    End Sub

    <Fact>
    Public Sub DeletedTariffLeavesListAndDatabase()
        OpenRow("dGrid_TarifArticle", "dBind_Tarif", 0)
        Click("Btn_SupprimerTarif")
        ' Reference 101 had only this tariff, so its grid becomes empty.
        Assert.Empty(Rows("dGrid_TarifArticle"))
        Assert.Equal(0L, Tarifs(101))
    End Sub

    <Fact>
    Public Sub TariffOfAReferenceIsCarriedOverToNextYear()
        Assert.True(Enabled("btnReconduireTarif"))
        Click("btnReconduireTarif")
        Assert.Equal("La reconduction en année N+1 du produit <Adhésion annuelle> est réalisée avec succès.", UserMessage.LastMessage)
        Assert.Equal(2, Rows("dGrid_TarifArticle").Count)
        ' The copy keeps the amount of 120 and the sector, with its validity moved to the whole of
        ' Annee + 1.
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_TARIF_ARTICLE WHERE CdReference = 101 AND MontantUnitHT = 120 AND DtDebValidite = @p0 AND DtFinValidite = @p1 AND CdSecteurTva > 0",
                                   New Date(Annee + 1, 1, 1), New Date(Annee + 1, 12, 31)))
        ' Once carried over, the reference's last tariff is no longer the one in force three months ago.
        Assert.False(Enabled("btnReconduireTarif"))
    End Sub

    <Fact>
    Public Sub TariffsOfACategoryAreCarriedOverToNextYear()
        Click("btnReconduireCategorie")
        ' ADH holds one reference with a tariff in force three months ago, namely 101.
        Assert.Contains("a été réalisée pour 1 produit(s).", UserMessage.LastMessage)
        Assert.Equal(2L, Tarifs(101))
    End Sub

    <Fact>
    Public Sub TariffsOfTheOrganismeAreCarriedOverToNextYearOnce()
        ' This gives reference 201 of OLD a tariff in year Annee, so a run over the whole
        ' organisme covers 2 references in 2 categories.
        Db.Execute("INSERT INTO dbo.FAC_TARIF_ARTICLE (CdOrganisme, CdCategorie, CdReference, Libelle, MontantUnitHT, DtDebValidite, DtFinValidite) VALUES ('CARAE','OLD',201,'Relance',10,@p0,@p1)",
                   New Date(Annee, 1, 1), New Date(Annee, 12, 31))
        Click("btnReconduireTout")
        Assert.Contains("réalisée pour 2 produit(s) dans 2 catégorie(s)", UserMessage.LastMessage)
        Assert.Equal(2L, Tarifs(101))
        Click("btnReconduireTout")
        ' After the first run, no reference's last tariff is the one in force three months ago, so
        ' the second run carries nothing over.
        Assert.Contains("Aucun produit actif", UserMessage.LastMessage)
        Assert.Equal(2L, Tarifs(101))
    End Sub

    <Fact>
    Public Sub CarriedOverTariffDropsAnAccountEndedBeforeItStarts()
        ' This analytical account ends on the last day of Annee.
        Db.Execute("INSERT INTO dbo.FAC_COMPTE_ANALYTIQUE (CdComptabilite, Code, Libelle, DtDebValidite, DtFinValidite) VALUES ('CAR','FIN','Section close','01/01/2000',@p0)", New Date(Annee, 12, 31))
        Db.Execute("UPDATE dbo.FAC_TARIF_ARTICLE SET CdCompteAnalytique = (SELECT IdCompteAnalytique FROM dbo.FAC_COMPTE_ANALYTIQUE WHERE Code = 'FIN') WHERE CdReference = 101")
        Click("btnReconduireTarif")
        ' The carried-over tariff starts after that account ends, so its analytical account
        ' becomes 0 while the budget account is kept.
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_TARIF_ARTICLE WHERE CdReference = 101 AND DtDebValidite = @p0 AND CdCompteAnalytique = 0 AND CdCompteBudgetaire > 0", New Date(Annee + 1, 1, 1)))
    End Sub

    <Fact>
    Public Sub OctagriPageOfTheArticleIsOpened()
        Dim opened As String = Nothing
        Dim system = Navigateur.Opener
        ' The replacement records the requested target and opens nothing, and returns no handle.
        Navigateur.Opener = Function(url) As IDisposable
                                opened = url
                                Return Nothing
                            End Function
        Try
            Click("btnLinkOctagri")
        Finally
            Navigateur.Opener = system
        End Try
        ' The target ends with reference 101's CodeExterne.
        Assert.Equal("http://localhost/octagri/articles/ADH-01", opened)
        Current("dBind_Reference", 1)
        ' Reference 102 has no CodeExterne, so the link button is disabled for it.
        Assert.False(Enabled("btnLinkOctagri"))
    End Sub

    <Fact>
    Public Sub PriceListIsPrintedToItsFile()
        ' The handler is registered before the click, so it runs when the print dialog shows.
        Ui.WhenDialogShows(Of Global.Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Editions.PrintEtatParamListeTarifs)(
            Sub(dialog)
                Ui.Find(Of Button)(dialog, "btnImprimer").PerformClick()
                dialog.Close()
            End Sub)
        Click("Btn_Imprimer")
        Dim fichier = UserMessage.LastMessage.Substring(UserMessage.LastMessage.IndexOf(BaseEtatFolder, StringComparison.Ordinal))
        Dim html = File.ReadAllText(fichier)
        Assert.Contains("CARAE - Tarifs au " & Date.Today.ToString("dd/MM/yyyy"), html)
        ' Non-breaking spaces (160) and narrow non-breaking spaces (8239), used in formatted
        ' amounts and percentages, are turned into plain spaces before the comparison.
        Assert.Contains("<td>Adhésion annuelle</td><td>Adhésion</td><td class=""n"">120,00 €</td><td class=""n"">20,00 %</td><td class=""n"">24,00 €</td><td class=""n"">144,00 €</td>", html.Replace(ChrW(160), " "c).Replace(ChrW(8239), " "c))
        ' On the list dated today, reference 201 has no tariff in force and is left out.
        Assert.DoesNotContain("Ancien produit", html)
    End Sub

    <Fact>
    Public Sub PriceListFollowsTheDateAndCategoryChosen()
        Ui.WhenDialogShows(Of Global.Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Editions.PrintEtatParamListeTarifs)(
            Sub(dialog)
                ' The chosen date falls within the old tariff's validity, and the OLD model
                ' restricts the list to that category.
                dialog.Controls.Find("dtDateTarifs", True).Single.Controls.OfType(Of DateTimePicker).Single.Value = New Date(2010, 6, 15)
                Dim combo = dialog.Controls.Find("cmbModele", True).Single.Controls.OfType(Of ComboBox).Single
                combo.SelectedIndex = combo.Items.Cast(Of ComboItem).ToList.FindIndex(Function(i) Object.Equals(i.Value, "OLD"))
                Ui.Find(Of Button)(dialog, "btnImprimer").PerformClick()
                dialog.Close()
            End Sub)
        Click("Btn_Imprimer")
        Dim html = File.ReadAllText(UserMessage.LastMessage.Substring(UserMessage.LastMessage.IndexOf(BaseEtatFolder, StringComparison.Ordinal)))
        Assert.Contains("CARAE - Tarifs au 15/06/2010 - Ancienne gamme", html)
        Assert.Contains("Ancien produit", html)
        Assert.DoesNotContain("Adhésion annuelle", html)
    End Sub

    Private Shared ReadOnly Property BaseEtatFolder As String
        Get
            ' The editions folder is used to cut the printed file's path out of the message.
            Return GallaTor.Objets.Editions.BaseEtat.DossierEditions
        End Get
    End Property

End Class
