Imports System.IO
Imports GallaTor.UI.Core
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.CompteTiers
Imports Lordaren.InterServices.Objets
Imports Lordaren.Winforms.KryptonToolkit.Controls
Imports Xunit

''' <summary>TiersAdhPrelAuto: a tiers' direct-debit mandates, one by one (MajAdhPrelAuto) and by group (SaisieMasseAdhPrelAuto).</summary>
Public Class AdhPrelAutoTests
    Implements IDisposable

    ''' <summary>
    ''' The main form under test, opened by the constructor and disposed by Dispose; xUnit builds a
    ''' new instance of the class for each test, so every test starts on a freshly reset database
    ''' and a new form.
    ''' </summary>
    Private ReadOnly _Form As Form
    ''' <summary>
    ''' Read once, so every assertion about today or yesterday within a test compares against the
    ''' same day.
    ''' </summary>
    Private ReadOnly _Aujourdhui As Date = Date.Today
    ''' <summary>
    ''' One second before the test began; DocumentImprime skips HTML files last written before it,
    ''' so documents left by earlier tests or runs are not picked up.
    ''' </summary>
    Private ReadOnly _Debut As Date = Date.Now.AddSeconds(-1)

    ''' <summary>
    ''' The database is reset and seeded before the form opens, so the categories, the tiers and its
    ''' address exist whenever the form or its dialogs read them.
    ''' </summary>
    Public Sub New()
        Db.Reset()
        ' Three ordinary categories plus '[ALL]', the only one flagged special; the tests treat a
        ' mandate in force on '[ALL]' as a full debit, and its label "Toutes prestations" is what
        ' the grid shows for it.
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_PRESTATION (CdOrganisme, IdCategorie, LibelleCategorie, EstTypeSpecial) VALUES " &
                   "('CARAE','IDENT','Identification',0), ('CARAE','CONSE','Conseil',0), ('CARAE','FORMA','Formation',0), ('CARAE','[ALL]','Toutes prestations',-1)")
        ' IdTiers 1 is the ExtLinkID the mandate-letter test expects in the print history; the
        ' number is the one ChercherTiers types and the one DocumentImprime looks for, spaced as
        ' "67 123 456".
        Db.Execute("INSERT INTO dbo.IS_TIERS (IdTiers, TypeTiers, Numero, NumeroDetenteur, Civilite, Nom, Prenom, DtDebutActivite) VALUES " &
                   "(1, 2, '67123456', '67123456', 'EARL', 'Dupont', 'Jean', '2010-01-01')")
        Db.Execute("INSERT INTO dbo.IS_TIERS_ADRESSE (CdTiers, TypeAdresse, Adresse1, CodePostal, Commune, Pays) VALUES (1, 'P', '1 rue des Champs', '67000', 'Strasbourg', 'France')")
        _Form = Ui.Open("TiersAdhPrelAuto")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Form.Dispose()
    End Sub

#Region "Helpers"

    ''' <summary>A mandate of the tiers, written straight to the database (the RIB 30004 00823 00010001234 75 unless given).</summary>
    Private Shared Sub Mandat(categorie As String, debut As Date, fin As Date?, Optional bic As String = "AGRIFRPP", Optional autreCompte As Boolean = False)
        Dim compte = If(autreCompte, "00010009999", "00010001234")
        Dim cle = If(autreCompte, "67", "75")
        Db.Execute("INSERT INTO dbo.FAC_ADH_PREL_AUTO (CdOrganisme, CdCategoriePrestation, TypeTiers, NumTiers, NumDetenteur, DtDebutAutorisation, DtFinAutorisation, " &
                   "CodeBanque, CodeGuichet, NumCompte, CleRib, NomBanque, Iban, Bic) VALUES ('CARAE', @p0, 2, '67123456', '67123456', @p1, @p2, '30004', '00823', @p3, @p4, 'BANQUE', @p5, @p6)",
                   categorie, debut, If(fin.HasValue, CObj(fin.Value), DBNull.Value), compte, cle, "FR763000400823" & compte & cle, bic)
    End Sub

    ''' <summary>
    ''' Appends the table and a filter on the category to a "SELECT column" fragment; callers keep
    ''' one mandate per category, so the value read belongs to that category's mandate.
    ''' </summary>
    Private Shared Function Valeur(sql As String, categorie As String) As Object
        Return Db.Scalar(sql & " FROM dbo.FAC_ADH_PREL_AUTO WHERE CdCategoriePrestation = @p0", categorie)
    End Function

    ''' <summary>Finds the tiers and chooses CARAE, as a person does.</summary>
    Private Sub ChercherTiers()
        ' The text box and the Rechercher button are found among the tiers control's descendants,
        ' so the search goes through the same click a person makes; the organisme is set only
        ' after the tiers is found, and DoEvents lets the handlers of both changes run before the
        ' test goes on.
        Dim sel = Ui.Find(Of Control)(_Form, "CtlTiers_Tiers")
        Descendants(sel).OfType(Of TextBox).First.Text = "67123456"
        Descendants(sel).OfType(Of Button).Single(Function(b) b.Text = "Rechercher").PerformClick()
        Ui.Find(Of OrganismeSelector)(_Form, "ctlOrganisme").Organisme = Organisme.GetOrganisme("CARAE")
        Application.DoEvents()
    End Sub

    Private Shared Function Descendants(c As Control) As IEnumerable(Of Control)
        ' Depth-first pre-order walk: each control comes before its own children, so First picks
        ' the first text box in that order.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Descendants(x)))
    End Function

    ''' <summary>The tiers with one mandate (IDENT, since 2020), found and its mandate chosen.</summary>
    Private Sub MandatChoisi(Optional bic As String = "AGRIFRPP")
        Mandat("IDENT", New Date(2020, 1, 1), Nothing, bic)
        ChercherTiers()
        ' The tiers has only this mandate, so it is row 0; making it current is what the buttons
        ' acting on a selected mandate then use.
        Selectionner(0)
    End Sub

    Private Function Grid() As DataGridView
        Return Ui.Find(Of DataGridView)(_Form, "dGrid_AdhPrelAuto")
    End Function

    Private Sub Selectionner(index As Integer)
        ' Moving the binding source position changes the current mandate; DoEvents lets the form's
        ' handlers for that change run before the next step.
        Ui.Part(Of BindingSource)(_Form, "dBindListeAdhPrelAuto").Position = index
        Application.DoEvents()
    End Sub

    Private Function Ligne(index As Integer) As AdhesionPrelAuto
        ' Reads from the binding source, so the index follows the bound list's order, which the
        ' listing test shows to be newest start date first.
        Return DirectCast(Ui.Part(Of BindingSource)(_Form, "dBindListeAdhPrelAuto")(index), AdhesionPrelAuto)
    End Function

    ''' <summary>Clicks a button that opens a dialog, and works the dialog meanwhile; a failure inside it fails the test.</summary>
    Private Sub Dialogue(Of T As Form)(bouton As String, travail As Action(Of T))
        ' The handler is registered before the click so it is in place when the dialog shows. It
        ' waits for the dialog's Loaded flag so its controls are filled, runs the work and keeps
        ' any exception instead of letting it escape into the dialog's event handling; afterwards
        ' the exception is rethrown wrapped with its message, and vu makes a button that opened no
        ' dialog fail too.
        Dim erreur As Exception = Nothing
        Dim vu = False
        Ui.WhenDialogShows(Of T)(
            Sub(d)
                vu = True
                Try
                    ' T is only known to be a Form, so the cast to BaseForm goes through Object; a
                    ' dialog of another kind throws here and is reported like any failure of the
                    ' work.
                    While Not DirectCast(CObj(d), GallaTor.Winforms.KryptonToolkit.Forms.BaseForm).Loaded
                        Application.DoEvents()
                    End While
                    travail(d)
                Catch ex As Exception
                    erreur = ex
                End Try
                ' A save that already closed the dialog leaves nothing to do; a refused save or a
                ' kept dialog is closed here so the test can go on.
                If Not d.IsDisposed AndAlso d.Visible Then d.Close()
            End Sub)
        Ui.Find(Of Button)(_Form, bouton).PerformClick()
        Application.DoEvents()
        If erreur IsNot Nothing Then Throw New InvalidOperationException("Dans le dialogue : " & erreur.Message, erreur)
        Assert.True(vu)
    End Sub

    Private Shared Sub Cliquer(f As Form, bouton As String)
        Ui.Find(Of Button)(f, bouton).PerformClick()
        Application.DoEvents()
    End Sub

    Private Shared Sub SaisirRib(f As Form, banque As String, guichet As String, compte As String, cle As String)
        ' Fills the five RIB text boxes, with a fixed bank name; ValidateChildren then raises the
        ' validation events of the form's controls as leaving each field would, so whatever the
        ' form derives from them is up to date before the test reads it.
        Dim rib = Ui.Find(Of Control)(f, "CtlRib_Rib")
        Ui.Find(Of TextBox)(rib, "Txt_CodeBanque").Text = banque
        Ui.Find(Of TextBox)(rib, "Txt_CodeGuichet").Text = guichet
        Ui.Find(Of TextBox)(rib, "Txt_NumCompte").Text = compte
        Ui.Find(Of TextBox)(rib, "Txt_CleRib").Text = cle
        Ui.Find(Of TextBox)(rib, "Txt_NomBanque").Text = "Crédit Test"
        f.ValidateChildren()
    End Sub

    ''' <summary>Ticks the rows of these categories in the group dialog, as a click in the check box column does.</summary>
    Private Shared Sub Cocher(d As Form, ParamArray categories As String())
        ' Sets Selected on the bound items themselves rather than clicking the cell; codes not in
        ' the list are ignored, and DoEvents lets the dialog react.
        For Each a As AdhesionPrelAuto In Ui.Part(Of BindingSource)(d, "dBindAutorisations")
            If categories.Contains(a.CodeCategoriePrestation) Then a.Selected = True
        Next
        Application.DoEvents()
    End Sub

    Private Shared Function Lignes(d As Form) As String()
        ' Ordinal order compares character codes, so '[' (91) sorts after every uppercase letter
        ' (65 to 90): the full list reads CONSE, FORMA, IDENT, [ALL] whatever order the dialog
        ' uses.
        Return Ui.Part(Of BindingSource)(d, "dBindAutorisations").Cast(Of AdhesionPrelAuto).Select(Function(a) a.CodeCategoriePrestation).OrderBy(Function(c) c, StringComparer.Ordinal).ToArray
    End Function

    Private Shared Sub ChoisirDate(f As Form, nom As String, jour As Date)
        ' Single throws unless the named control holds exactly one date picker; ValidateChildren
        ' then validates the new value as leaving the field would.
        Ui.Find(Of Control)(f, nom).Controls.OfType(Of DateTimePicker).Single.Value = jour
        f.ValidateChildren()
    End Sub

    ''' <summary>The document the last print wrote for the tiers (HTML in the editions folder).</summary>
    Private Function DocumentImprime(modele As String) As String
        ' Keeps the editions folder's HTML files written since the test began whose name contains
        ' the model name, newest first, and returns the text of the first holding the tiers number
        ' spaced as "67 123 456"; none found fails the test.
        Dim dossier = GallaTor.Objets.Editions.DossierEditions.Chemin
        Dim fichier = New DirectoryInfo(dossier).GetFiles("*.html").Where(Function(f) f.LastWriteTime >= _Debut AndAlso f.Name.Contains(modele)).
            OrderByDescending(Function(f) f.LastWriteTime).Select(Function(f) File.ReadAllText(f.FullName)).FirstOrDefault(Function(t) t.Contains("67 123 456"))
        Assert.NotNull(fichier)
        Return fichier
    End Function

    Private Shared Function Texte(f As Form, nom As String) As String
        ' Single throws unless the named control has exactly one text box child.
        Return Ui.Find(Of Control)(f, nom).Controls.OfType(Of TextBoxBase).Single.Text
    End Function

#End Region

#Region "Jobs"

    <Fact>
    Public Sub NewMandateIsSavedWithItsIbanAndClosesTheOtherActiveOnes()
        ' The existing IDENT mandate is open-ended; saving a new one through btnNew adds an open
        ' '[ALL]' mandate and ends the IDENT one the day before today, so the two do not overlap.
        Mandat("IDENT", New Date(2020, 1, 1), Nothing)
        ChercherTiers()
        Dim fermer = New Date(2020, 1, 1)
        Dialogue(Of MajAdhPrelAuto)("btnNew",
            Sub(d)
                SaisirRib(d, "30004", "00823", "00010001234", "75")
                Ui.Type(d, Ui.Find(Of Control)(d, "txtBIC"), "AGRIFRPP")
                ' The shown IBAN is the 27 characters grouped by four from the left, so the last
                ' group holds only the three characters 475.
                Assert.Equal("FR76 3000 4008 2300 0100 0123 475", Texte(d, "txtIBAN"))
                Cliquer(d, "Btn_Enregistrer")
            End Sub)
        ' The closed mandate stays in the list beside the new one; closing it does not remove it.
        Assert.Equal(2, Grid.Rows.Count)
        Assert.Equal("FR7630004008230001000123475", Db.Scalar("SELECT Iban FROM dbo.FAC_ADH_PREL_AUTO WHERE CdCategoriePrestation = '[ALL]' AND DtFinAutorisation IS NULL AND Bic = 'AGRIFRPP'"))
        Assert.Equal(_Aujourdhui.AddDays(-1), Db.Scalar("SELECT DtFinAutorisation FROM dbo.FAC_ADH_PREL_AUTO WHERE CdCategoriePrestation = 'IDENT'"))
        Assert.True(Ui.Find(Of Control)(_Form, "lblPrelFull").Visible)
    End Sub


    <Fact>
    Public Sub FoundTiersListsItsMandatesNewestFirstAndShowsFullDebit()
        Mandat("IDENT", New Date(2019, 1, 1), New Date(2019, 12, 31))
        Mandat("[ALL]", New Date(2020, 1, 1), Nothing)
        ChercherTiers()
        Assert.Equal(2, Grid.Rows.Count)
        ' '[ALL]' starts later, so it is row 0 although inserted second; its open end shows as an
        ' empty cell, being in force on '[ALL]' makes the debit full, and the status counts both
        ' mandates, the ended one included.
        Assert.Equal("[ALL]", Ligne(0).CodeCategoriePrestation)
        Assert.Equal("Toutes prestations", Grid.Rows(0).Cells("Col_LibelleCategoriePrestation").FormattedValue)
        Assert.Equal("", Grid.Rows(0).Cells("Col_DateFinAutorisation").FormattedValue)
        Assert.True(Ui.Find(Of Control)(_Form, "lblPrelFull").Visible)
        Assert.False(Ui.Find(Of Control)(_Form, "lblPrelPartiel").Visible)
        Assert.Contains("Nb d'autorisations : 2", Ui.Status(_Form))
    End Sub

    <Fact>
    Public Sub ModifiedMandateIsSavedAndShown()
        MandatChoisi()
        Dialogue(Of MajAdhPrelAuto)("btnModifier",
            Sub(d)
                Ui.Type(d, Ui.Find(Of Control)(d, "txtBIC"), "BNPAFRPP")
                Ui.Type(d, Ui.Find(Of Control)(d, "Txt_Observations"), "Nouvelle banque")
                Cliquer(d, "Btn_Enregistrer")
            End Sub)
        ' Checked both in the database and in the grid's Bic column, so the list must be refreshed
        ' once the dialog closes.
        Assert.Equal("BNPAFRPP", Valeur("SELECT Bic", "IDENT"))
        Assert.Equal("Nouvelle banque", Valeur("SELECT Observations", "IDENT"))
        Assert.Equal("BNPAFRPP", Grid.Rows(0).Cells("Bic").FormattedValue)
    End Sub

    <Fact>
    Public Sub DeletedMandateLeavesListAndDatabase()
        Mandat("IDENT", New Date(2020, 1, 1), Nothing)
        Mandat("CONSE", New Date(2021, 1, 1), Nothing)
        ChercherTiers()
        ' Newest start first puts CONSE at row 0 and IDENT at row 1, which the count on IDENT then
        ' confirms was the one deleted.
        Selectionner(1)
        Ui.Find(Of Button)(_Form, "btnSupprimer").PerformClick()
        Assert.Equal(1, Grid.Rows.Count)
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_ADH_PREL_AUTO WHERE CdCategoriePrestation = 'IDENT'"))
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_ADH_PREL_AUTO"))
        Assert.Contains("Nb d'autorisations : 1", Ui.Status(_Form))
        ' The last mandate deleted, the tiers has no debit left.
        Ui.Find(Of Button)(_Form, "btnSupprimer").PerformClick()
        Assert.True(Ui.Find(Of Control)(_Form, "lblPrelNo").Visible)
    End Sub

    <Fact>
    Public Sub WrongRibKeyIsRefusedAndTheDialogStaysOpen()
        ' No mandate exists; the key 76 does not match this RIB, whose key in the other tests is
        ' 75.
        ChercherTiers()
        Dialogue(Of MajAdhPrelAuto)("btnNew",
            Sub(d)
                SaisirRib(d, "30004", "00823", "00010001234", "76")
                Ui.Type(d, Ui.Find(Of Control)(d, "txtBIC"), "AGRIFRPP")
                Cliquer(d, "Btn_Enregistrer")
                Assert.True(d.Visible)
                ' Closing with Cancel does nothing; with Yes, it tries the save again, refused.
                UserMessage.AutoResponse = UserMessageResponse.Cancel
                Cliquer(d, "btnFermer")
                Assert.True(d.Visible)
                Assert.Equal("76", Ui.Find(Of TextBox)(Ui.Find(Of Control)(d, "CtlRib_Rib"), "Txt_CleRib").Text)
                UserMessage.AutoResponse = UserMessageResponse.Yes
                Cliquer(d, "btnFermer")
                Assert.True(d.Visible)
            End Sub)
        ' LastMessage still holds the refusal after the dialog's last save attempt, and nothing
        ' reached the database.
        Assert.Contains("clé RIB est incorrecte", UserMessage.LastMessage)
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_ADH_PREL_AUTO"))
    End Sub

    <Fact>
    Public Sub GroupCreatesOneMandatePerTickedCategory()
        ChercherTiers()
        Dialogue(Of SaisieMasseAdhPrelAuto)("btnNewGroupe",
            Sub(d)
                ' The group dialog offers every category of the organisme, '[ALL]' included.
                Assert.Equal({"CONSE", "FORMA", "IDENT", "[ALL]"}, Lignes(d))
                SaisirRib(d, "30004", "00823", "00010001234", "75")
                Ui.Type(d, Ui.Find(Of Control)(d, "txtBIC"), "AGRIFRPP")
                Cocher(d, "IDENT", "CONSE")
                ' Cancel at closing keeps the dialog and the ticked rows.
                UserMessage.AutoResponse = UserMessageResponse.Cancel
                Cliquer(d, "btnFermer")
                Assert.True(d.Visible)
                ' Yes answers the prompts raised while saving; only the two ticked categories get
                ' a mandate.
                UserMessage.AutoResponse = UserMessageResponse.Yes
                Cliquer(d, "Btn_Enregistrer")
            End Sub)
        Assert.Equal(2, Grid.Rows.Count)
        ' Group mandates start on the day of entry, hence the start date compared with today.
        Assert.Equal(2L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_ADH_PREL_AUTO WHERE Iban = 'FR7630004008230001000123475' AND Bic = 'AGRIFRPP' AND DtDebutAutorisation = @p0 AND CdCategoriePrestation IN ('IDENT', 'CONSE')", _Aujourdhui))
        ' Two categories with no '[ALL]' mandate give a partial debit.
        Assert.True(Ui.Find(Of Control)(_Form, "lblPrelPartiel").Visible)
    End Sub

    <Fact>
    Public Sub GroupFromATemplateOffersTheOtherCategoriesWithItsAccount()
        ' The template is the selected IDENT mandate with the other BIC; the dialog lists only
        ' categories without a mandate, so IDENT is absent.
        MandatChoisi("BNPAFRPP")
        Dialogue(Of SaisieMasseAdhPrelAuto)("btnNewGroupeFromModele",
            Sub(d)
                Assert.Equal({"CONSE", "FORMA", "[ALL]"}, Lignes(d))
                Cocher(d, "FORMA")
                Cliquer(d, "Btn_Enregistrer")
            End Sub)
        ' FORMA gets the template's BIC and IBAN without any RIB being typed.
        Assert.Equal("BNPAFRPP", Valeur("SELECT Bic", "FORMA"))
        Assert.Equal("FR7630004008230001000123475", Valeur("SELECT Iban", "FORMA"))
        Assert.Equal(2, Grid.Rows.Count)
    End Sub

    <Fact>
    Public Sub GroupModificationChangesTheMandatesOfTheSameGroupOnly()
        ' IDENT and CONSE share account and BIC while FORMA is on the other account, so the
        ' dialog's list, and the BIC change, cover only the first two.
        Mandat("IDENT", New Date(2020, 1, 1), Nothing)
        Mandat("CONSE", New Date(2020, 1, 1), Nothing)
        Mandat("FORMA", New Date(2020, 1, 1), Nothing, autreCompte:=True)
        ChercherTiers()
        ' All three start on the same day, so the IDENT row's place is not fixed by date and is
        ' looked up by its code.
        Selectionner(Enumerable.Range(0, 3).First(Function(i) Ligne(i).CodeCategoriePrestation = "IDENT"))
        Dialogue(Of SaisieMasseAdhPrelAuto)("btnModifGroupe",
            Sub(d)
                Assert.Equal({"CONSE", "IDENT"}, Lignes(d))
                Ui.Type(d, Ui.Find(Of Control)(d, "txtBIC"), "BNPAFRPP")
                Cliquer(d, "Btn_Enregistrer")
            End Sub)
        Assert.Equal("BNPAFRPP", Valeur("SELECT Bic", "IDENT"))
        Assert.Equal("BNPAFRPP", Valeur("SELECT Bic", "CONSE"))
        Assert.Equal("AGRIFRPP", Valeur("SELECT Bic", "FORMA"))
    End Sub

    <Fact>
    Public Sub GroupClosingEndsTheActiveMandates()
        ' Unlike the modification test, CONSE here is on the other account yet listed with IDENT,
        ' while FORMA, already ended, is left out.
        Mandat("IDENT", New Date(2020, 1, 1), Nothing)
        Mandat("CONSE", New Date(2020, 1, 1), Nothing, autreCompte:=True)
        Mandat("FORMA", New Date(2018, 1, 1), New Date(2018, 12, 31))
        ChercherTiers()
        Selectionner(Enumerable.Range(0, 3).First(Function(i) Ligne(i).CodeCategoriePrestation = "IDENT"))
        Dialogue(Of SaisieMasseAdhPrelAuto)("btnClotureGroupe",
            Sub(d)
                Assert.Equal({"CONSE", "IDENT"}, Lignes(d))
                ChoisirDate(d, "txtDtCloture", _Aujourdhui.AddDays(30))
                Cliquer(d, "Btn_Enregistrer")
            End Sub)
        Assert.Equal(_Aujourdhui.AddDays(30), Valeur("SELECT DtFinAutorisation", "IDENT"))
        Assert.Equal(_Aujourdhui.AddDays(30), Valeur("SELECT DtFinAutorisation", "CONSE"))
        ' The ended mandate keeps its own end date.
        Assert.Equal(New Date(2018, 12, 31), Valeur("SELECT DtFinAutorisation", "FORMA"))
    End Sub

    <Fact>
    Public Sub SwitchingToAllServicesCopiesTheAccountAndClosesTheMandate()
        ' The selected IDENT mandate carries the other BIC; the switch dialog opens on '[ALL]',
        ' and saving copies BIC and account to the new mandate while IDENT ends the day before
        ' today, making the debit full.
        MandatChoisi("BNPAFRPP")
        Dialogue(Of MajAdhPrelAuto)("btnPasserToutesOptions",
            Sub(d)
                Assert.Equal("[ALL]", Ui.Find(Of GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox)(d, "cmbCatPrest").SelectedValue)
                Cliquer(d, "Btn_Enregistrer")
            End Sub)
        Assert.Equal("BNPAFRPP", Valeur("SELECT Bic", "[ALL]"))
        Assert.Equal("00010001234", Valeur("SELECT NumCompte", "[ALL]"))
        Assert.Equal(_Aujourdhui.AddDays(-1), Valeur("SELECT DtFinAutorisation", "IDENT"))
        Assert.True(Ui.Find(Of Control)(_Form, "lblPrelFull").Visible)
    End Sub

    <Fact>
    Public Sub MandateLetterIsPrintedWithTheAccountInForce()
        Mandat("IDENT", New Date(2020, 1, 1), Nothing)
        ChercherTiers()
        ' The letter must show the tiers' name, the grouped IBAN and the category label; its
        ' history row links to the tiers under TypeLien 'TIE' by IdTiers 1 as seeded.
        Ui.Find(Of Button)(_Form, "btnPrintAdhesionPrelAuto").PerformClick()
        Dim doc = DocumentImprime("Mandat")
        Assert.Contains("Dupont Jean", doc)
        Assert.Contains("FR76 3000 4008 2300 0100 0123 475", doc)
        Assert.Contains("Identification", doc)
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_EDI_HISTO WHERE TypeLien = 'TIE' AND ExtLinkID = 1"))
    End Sub

    <Fact>
    Public Sub AmendmentIsPrintedForTheSelectedMandate()
        MandatChoisi()
        ' This print concerns the selected mandate: its category label, its start date as
        ' day/month/year and its RIB with spaces appear, and the history row links to its
        ' IdAdhesion under TypeLien 'ADH'.
        Ui.Find(Of Button)(_Form, "btnPrintAvenantPrelAuto").PerformClick()
        Dim doc = DocumentImprime("Avenant")
        Assert.Contains("Identification", doc)
        Assert.Contains("01/01/2020", doc)
        Assert.Contains("30004 00823 00010001234 75", doc)
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_EDI_HISTO WHERE TypeLien = 'ADH' AND ExtLinkID = @p0", Ligne(0).IdAdhesion))
    End Sub

#End Region

#Region "Rules"

    <Fact>
    Public Sub DebitIsPartialWhenOnlySomeCategoriesHaveAMandateInForce()
        Mandat("IDENT", New Date(2020, 1, 1), Nothing)
        ' The '[ALL]' mandate has ended, so only IDENT is in force: partial, unlike the listing
        ' test where '[ALL]' is open.
        Mandat("[ALL]", New Date(2018, 1, 1), New Date(2019, 12, 31))
        ChercherTiers()
        Assert.True(Ui.Find(Of Control)(_Form, "lblPrelPartiel").Visible)
        Assert.False(Ui.Find(Of Control)(_Form, "lblPrelFull").Visible)
    End Sub

    <Fact>
    Public Sub MandateOfAnOrganismeTheUserDoesNotWorkForCannotBeChanged()
        ' The user's link to the organisme is removed after the main form opened, yet the dialog
        ' applies it: a warning naming the organisme in angle brackets shows, saving stays
        ' disabled and the typed BIC never reaches the database.
        Db.Execute("DELETE FROM dbo.IS_USER_ORGANISME WHERE CdOrganisme = 'CARAE'")
        MandatChoisi()
        Dialogue(Of MajAdhPrelAuto)("btnModifier",
            Sub(d)
                Ui.Type(d, Ui.Find(Of Control)(d, "txtBIC"), "BNPAFRPP")
                Assert.True(Ui.Find(Of Control)(d, "Pan_AvertModifInterdite").Visible)
                Assert.Contains("<CARAE>", Ui.Find(Of Control)(d, "Lbl_Avertissement").Text)
                Assert.False(Ui.Find(Of Button)(d, "Btn_Enregistrer").Enabled)
            End Sub)
        Assert.Equal("AGRIFRPP", Valeur("SELECT Bic", "IDENT"))
    End Sub

    <Fact>
    Public Sub NoDebitWhenEveryMandateHasEnded()
        ' Every mandate has ended, so the form shows no debit.
        Mandat("IDENT", New Date(2018, 1, 1), New Date(2019, 12, 31))
        ChercherTiers()
        Assert.True(Ui.Find(Of Control)(_Form, "lblPrelNo").Visible)
    End Sub

#End Region

End Class

''' <summary>The rules of a mandate: IBAN from the RIB, groups, what is refused.</summary>
Public Class AdhPrelAutoRulesTests

    Private ReadOnly _Identification As CategoriePrestation
    Private ReadOnly _Conseil As CategoriePrestation

    ''' <summary>
    ''' Only two categories are seeded here, with no '[ALL]'; answering Yes to prompts lets saving
    ''' proceed, and LastMessage then holds the refusals the tests check.
    ''' </summary>
    Public Sub New()
        Db.Reset()
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_PRESTATION (CdOrganisme, IdCategorie, LibelleCategorie) VALUES ('CARAE','IDENT','Identification'), ('CARAE','CONSE','Conseil')")
        Dim carae = Organisme.GetOrganisme("CARAE")
        _Identification = CategoriePrestation.GetCategoriePrestation(carae, "IDENT")
        _Conseil = CategoriePrestation.GetCategoriePrestation(carae, "CONSE")
        UserMessage.AutoResponse = UserMessageResponse.Yes
    End Sub

    Private Function Exemple() As AdhesionPrelAuto
        ' An unsaved IDENT mandate with the RIB and BIC of the job tests and a start date but no
        ' end date.
        Return New AdhesionPrelAuto(_Identification.Organisme, _Identification, New Lordaren.Core.Entities.IdentifiantTiers(Lordaren.Core.Entities.TypeTiersEnum.Detenteur, "67123456")) With {
            .DateDebutAutorisation = New DateOnly(2024, 1, 1), .CodeBanque = "30004", .CodeGuichet = "00823", .NumCompte = "00010001234", .CleRib = "75", .Bic = "AGRIFRPP"}
    End Function

    <Fact>
    Public Sub IbanOfAFrenchRibFollowsIso13616WithLettersInTheAccount()
        ' The IBAN is "FR14" followed by bank, branch, account and key, 4+5+5+11+2 = 27
        ' characters, with the account's lowercase m upper-cased; the formatted form groups it by
        ' four. With the key emptied, no IBAN is produced.
        Dim adh = Exemple()
        adh.CodeBanque = "20041"
        adh.CodeGuichet = "01005"
        adh.NumCompte = "0500013m026"
        adh.CleRib = "06"
        Assert.Equal("FR1420041010050500013M02606", adh.Iban)
        Assert.Equal("FR14 2004 1010 0505 0001 3M02 606", adh.IbanFormatted)
        Assert.True(adh.Validate())
        adh.CleRib = ""
        Assert.Null(adh.Iban)
    End Sub

    <Fact>
    Public Sub MandateWithoutBicOrEndingBeforeItStartsIsRefused()
        ' The end is set the day before the start; both refusals appear in the one message, so
        ' validation reports every error rather than stopping at the first, and no row is written.
        Dim adh = Exemple()
        adh.Bic = ""
        adh.DateFinAutorisation = New DateOnly(2023, 12, 31)
        Assert.False(adh.SaveToDatabase())
        Assert.Contains("BIC est obligatoire", UserMessage.LastMessage)
        Assert.Contains("ne peut précéder la date de début", UserMessage.LastMessage)
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_ADH_PREL_AUTO"))
    End Sub

    <Fact>
    Public Sub TemplateDataMakesAMandateOfAnotherCategoryOfTheSameGroup()
        Dim modele = Exemple()
        ' The copy takes the template's account for another category; the group depends on the BIC
        ' as well, since changing it alone ends the grouping.
        Dim autre As New AdhesionPrelAuto(modele, _Conseil)
        Assert.Equal("CONSE", autre.CodeCategoriePrestation)
        Assert.Equal(modele.Iban, autre.Iban)
        Assert.True(autre.IsSameGroupe(modele))
        autre.Bic = "BNPAFRPP"
        Assert.False(autre.IsSameGroupe(modele))
    End Sub

    <Fact>
    Public Sub ClearedMandateKeepsItsTiersAndCategoryButNoAccountNorDates()
        Dim adh = Exemple()
        ' ClearData resets only the account and dates: tiers and category stay, the RIB reads as
        ' an empty string, the start date as DateOnly.MinValue, and the mandate no longer counts
        ' as active.
        adh.ClearData()
        Assert.Equal("67123456", adh.NumTiers)
        Assert.Equal("IDENT", adh.CodeCategoriePrestation)
        Assert.Equal("", adh.RibComplet)
        Assert.Null(adh.Iban)
        Assert.Equal(DateOnly.MinValue, adh.DateDebutAutorisation)
        Assert.False(adh.EstActif)
    End Sub

End Class
