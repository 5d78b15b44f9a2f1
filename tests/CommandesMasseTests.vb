Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports GallaTor.UI.Core
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Commandes
Imports Lordaren.InterServices.Objets
Imports Lordaren.Winforms.KryptonToolkit.Controls
Imports Xunit

''' <summary>The data the bulk order and extraction tests share, and an Excel file writer (the screens are worked with the Commandes helpers).</summary>
Public NotInheritable Class Masse

    ''' <summary>
    ''' Only shared members are used, so no instance is created.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' A milk-recording service of CARAE (group CL) whose article category holds a subscription (120 € HT) and an extra
    ''' weighing (140 € HT), both VAT 20 %; holders of each département with herds of several categories (KOCH has no
    ''' address); two shippers.
    ''' </summary>
    Public Shared Sub Charger()
        ' The database is reset here, so each test class that calls this starts from the same
        ' rows.
        Db.Reset()
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_PRESTATION (CdOrganisme, IdCategorie, LibelleCategorie) VALUES ('CARAE','CL','Contrôle laitier')")
        Db.Execute("INSERT INTO dbo.FAC_PRESTATIONS (CdOrganisme, CdCategorie, CodePrestation, LibellePrestation, Groupe, DtDebValidite) VALUES ('CARAE','CL','CLA','Contrôle laitier officiel','CL','01/01/2020')")
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_ARTICLE VALUES ('CARAE','CL','Contrôle laitier')")
        Db.Execute("INSERT INTO dbo.FAC_REF_ARTICLE (IdReference, CdOrganisme, CdCategorie, LibelleReference) VALUES (1,'CARAE','CL','Abonnement'), (2,'CARAE','CL','Pesée supplémentaire')")
        ' The VAT sector is looked up by ledger CAR and code N, so the fixture does not depend on
        ' its generated id.
        Db.Execute("INSERT INTO dbo.FAC_TARIF_ARTICLE (CdOrganisme, CdCategorie, CdReference, Libelle, MontantUnitHT, DtDebValidite, CdSecteurTva) " &
                   "SELECT 'CARAE','CL',r.Ref,r.Lib,r.Prix,'01/01/2020',(SELECT IdSecteurTva FROM dbo.FAC_SECTEUR_TVA WHERE CdComptabilite='CAR' AND Code='N') " &
                   "FROM (VALUES (1,'Abonnement CL',120.00),(2,'Pesée supplémentaire',140.00)) AS r(Ref,Lib,Prix)")
        ' Tiers 10 and 11 are of type 7; the import test finds them valid as Expediteur. Tiers 4
        ' has an end-of-activity date of 2010.
        Db.Execute("INSERT INTO dbo.IS_TIERS (IdTiers, TypeTiers, Numero, Nom, Prenom, DtDebutActivite, DtFinActivite) VALUES " &
                   "(1,2,'67000001','MULLER','Jean','01/01/2000',NULL), (2,2,'68000002','SCHMITT','Anne','01/01/2000',NULL), (3,2,'67000003','KOCH','Paul','01/01/2000',NULL), " &
                   "(4,2,'67000004','BAUER','Luc','01/01/2000','31/12/2010'), (10,7,'67100010','TRANSPORTS WEBER',NULL,'01/01/2000',NULL), (11,7,'67100011','EXPEDITIONS HAAS',NULL,'01/01/2000',NULL)")
        ' Tiers 3 gets no address row.
        Db.Execute("INSERT INTO dbo.IS_TIERS_ADRESSE (CdTiers, TypeAdresse, Nom, Adresse1, CodePostal, Commune) VALUES " &
                   "(1,'P','MULLER Jean','1 rue du Moulin','67000','Strasbourg'), (2,'P','SCHMITT Anne','2 rue des Vignes','68000','Colmar'), (4,'P','BAUER Luc','5 rue Neuve','67000','Strasbourg'), " &
                   "(10,'P','TRANSPORTS WEBER','3 route de Lyon','67100','Strasbourg'), (11,'P','EXPEDITIONS HAAS','4 quai Sud','67100','Strasbourg')")
        Db.Execute("INSERT INTO dbo.IS_CHEPTEL (CdTiers, Espece, Categorie) VALUES (1,'BV','CPL'), (1,'OV','HCP'), (2,'BV','HCP'), (3,'BV','CPV'), (4,'BV','CPL')")
    End Sub

    ''' <summary>Writes an .xlsx file whose sheets hold the given cells in their first column (numbers as numbers, text as text).</summary>
    Public Shared Function Classeur(ParamArray feuilles As (Nom As String, Cellules As Object())()) As String
        ' A unique temporary path per workbook; the caller deletes it.
        Dim chemin = Path.Combine(Path.GetTempPath(), "tiers-" & Guid.NewGuid.ToString("N") & ".xlsx")
        Const Ns = "http://schemas.openxmlformats.org/spreadsheetml/2006/main"
        Const Rel = "http://schemas.openxmlformats.org/officeDocument/2006/relationships"
        Using zip = ZipFile.Open(chemin, ZipArchiveMode.Create)
            ' The content types start with the workbook; each sheet's override is appended in the
            ' loop.
            Dim types As New StringBuilder("<Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/>")
            Dim sheets As New StringBuilder
            Dim rels As New StringBuilder
            ' Sheet i always uses part sheet{i}.xml, sheetId i and relationship rId{i}, so the
            ' workbook, its rels and the content types stay in agreement.
            For i = 1 To feuilles.Length
                types.Append("<Override PartName=""/xl/worksheets/sheet" & i & ".xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/>")
                sheets.Append("<sheet name=""" & feuilles(i - 1).Nom & """ sheetId=""" & i & """ r:id=""rId" & i & """/>")
                rels.Append("<Relationship Id=""rId" & i & """ Type=""" & Rel & "/worksheet"" Target=""worksheets/sheet" & i & ".xml""/>")
                Dim lignes As New StringBuilder
                Dim cellules = feuilles(i - 1).Cellules
                For r = 1 To cellules.Length
                    Dim v = cellules(r - 1)
                    ' Nothing gives a row with no cell, which reads as blank. Text is written as
                    ' an inline string, with no shared-strings part. Numbers use the invariant
                    ' culture. For example, {"id", 67100010} gives A1 as the text id and A2 as the
                    ' number 67100010.
                    Dim c = If(v Is Nothing, "", If(TypeOf v Is String, "<c r=""A" & r & """ t=""inlineStr""><is><t>" & CStr(v) & "</t></is></c>",
                                                   "<c r=""A" & r & """><v>" & Convert.ToString(v, Globalization.CultureInfo.InvariantCulture) & "</v></c>"))
                    lignes.Append("<row r=""" & r & """>" & c & "</row>")
                Next
                Ecrire(zip, "xl/worksheets/sheet" & i & ".xml", "<worksheet xmlns=""" & Ns & """><sheetData>" & lignes.ToString & "</sheetData></worksheet>")
            Next
            ' The closing tag is added only after every sheet's override has been appended.
            Ecrire(zip, "[Content_Types].xml", types.Append("</Types>").ToString)
            Ecrire(zip, "_rels/.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""" & Rel & "/officeDocument"" Target=""xl/workbook.xml""/></Relationships>")
            Ecrire(zip, "xl/workbook.xml", "<workbook xmlns=""" & Ns & """ xmlns:r=""" & Rel & """><sheets>" & sheets.ToString & "</sheets></workbook>")
            Ecrire(zip, "xl/_rels/workbook.xml.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships"">" & rels.ToString & "</Relationships>")
        End Using
        Return chemin
    End Function

    Private Shared Sub Ecrire(zip As ZipArchive, nom As String, contenu As String)
        ' UTF-8 without a byte order mark, so the XML declaration is the first thing in each
        ' entry. Disposing the writer also closes the entry's stream.
        Using w As New StreamWriter(zip.CreateEntry(nom).Open(), New UTF8Encoding(False))
            w.Write("<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" & contenu)
        End Using
    End Sub

End Class

''' <summary>CommandesMasse: a model order copied to each selected tiers, the tiers typed in or imported from Excel.</summary>
Public Class CommandesMasseTests
    Implements IDisposable

    Private ReadOnly _Form As Form
    ''' <summary>
    ''' Workbooks written by a test are collected here and deleted in Dispose.
    ''' </summary>
    Private ReadOnly _Fichiers As New List(Of String)

    Public Sub New()
        Masse.Charger()
        _Form = Ui.Open("CommandesMasse")
        ' Choosing the organism fills the form's lists, and DoEvents lets that finish.
        Ui.Find(Of OrganismeSelector)(_Form, "ctlOrganisme").Organisme = Organisme.GetOrganisme("CARAE")
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Form.Dispose()
        For Each f In _Fichiers
            File.Delete(f)
        Next
    End Sub

    ''' <summary>
    ''' The binding source is fetched again on each access rather than kept in a field.
    ''' </summary>
    Private ReadOnly Property Tiers As BindingSource
        Get
            Return Ui.Part(Of BindingSource)(_Form, "dBindTiers")
        End Get
    End Property

    Private ReadOnly Property Articles As BindingSource
        Get
            Return Ui.Part(Of BindingSource)(_Form, "dBindArticles")
        End Get
    End Property

    ''' <summary>
    ''' The quantity is typed in the current culture so that the box parses it as a person's entry
    ''' would be parsed. The tariff is chosen by its id in the combo.
    ''' </summary>
    Private Sub AjouterArticle(quantite As Decimal, idTarif As Integer, commentaire As String)
        Ui.Type(_Form, Ui.Find(Of Control)(_Form, "txtQuantiteArticle"), quantite.ToString(Globalization.CultureInfo.CurrentCulture))
        Choisir(_Form, "cmbTarifsArticle", idTarif)
        Ui.Type(_Form, Ui.Find(Of Control)(_Form, "txtCommentaireArticle"), commentaire)
        Cliquer(_Form, "btnAjouterArticle")
    End Sub

    Private Sub AjouterTiers(numero As String)
        Ui.Type(_Form, Ui.Find(Of Control)(_Form, "ctlTiers"), numero)
        Cliquer(_Form, "btnAjouterTiers")
    End Sub

    ''' <summary>
    ''' The first argument is the sheet name typed into the form. It may name a sheet absent from
    ''' the workbook, as the missing-sheet test does.
    ''' </summary>
    Private Sub Importer(feuille As String, ParamArray feuilles As (Nom As String, Cellules As Object())())
        Dim chemin = Masse.Classeur(feuilles)
        _Fichiers.Add(chemin)
        Ui.Type(_Form, Ui.Find(Of Control)(_Form, "ctlOpenFile"), chemin)
        Ui.Type(_Form, Ui.Find(Of Control)(_Form, "txtNomFeuille"), feuille)
        Cliquer(_Form, "btnLoadTiers")
    End Sub

    Private Function NumerosListes() As List(Of String)
        Return Tiers.Cast(Of Tiers).Select(Function(t) t.IdentifiantTiers).ToList
    End Function

    <Fact>
    Public Sub ModelOrderIsCreatedForEachSelectedTiersTypedOrImported()
        ' The fixture holds a single prestation, so its id is read back rather than assumed.
        Choisir(_Form, "cmbPrestations", CInt(Db.Scalar("SELECT IdPrestation FROM dbo.FAC_PRESTATIONS")))
        Choisir(_Form, "cmbTypeFacture", "F")
        Ui.Type(_Form, Ui.Find(Of Control)(_Form, "txtObservations"), "Campagne de printemps")
        AjouterArticle(2, 1, "Deux visites")
        ' Tariff 1 is priced at 120 € HT.
        Assert.Equal(120D, CDec(Ui.Find(Of DataGridView)(_Form, "dGridArticles").Rows(0).Cells("TarifArticleMontantUnitHT").Value))
        AjouterTiers("67000001")
        ' The list already typed is kept (the question to empty it first is answered No).
        UserMessage.AutoResponse = UserMessageResponse.No
        ' The first cell is a title row. Both the number 67100010 and the spaced text "67 100 011"
        ' are listed, the latter as 67100011.
        Importer("Tiers", ("Tiers", New Object() {"id", 67100010, "67 100 011"}))
        ' Yes is restored so that later questions in this test get the default answer.
        UserMessage.AutoResponse = UserMessageResponse.Yes
        Assert.Equal({"67000001", "67100010", "67100011"}, NumerosListes())
        ' All three tiers are ticked so that each one gets an order.
        Tiers.Cast(Of Tiers).ToList.ForEach(Sub(t) t.Selected = True)

        Cliquer(_Form, "btnCreerCommandes")

        ' Tiers that received an order leave the list.
        Assert.Equal(0, Tiers.Count)
        Assert.Contains("préparation de 3 factures", UserMessage.LastMessage)
        ' The year column holds two digits: Year Mod 100 formatted "00", so a year ending in 05
        ' gives "05". The count checks each order's comment, type, quantity and observation
        ' together.
        Assert.Equal(3L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_CDE_COMMANDE c INNER JOIN dbo.FAC_CDE_ARTICLE a ON a.CdCommande = c.IdCommande " &
                                   "WHERE c.TypeFacture = 'F' AND c.CdOrganisme = 'CARAE' AND c.Commentaire = 'Campagne de printemps' AND c.CdAnnee = @p0 " &
                                   "AND a.NombreElement = 2 AND a.Observations = 'Deux visites' AND c.NumTiers IN ('67000001','67100010','67100011')",
                                   (Date.Today.Year Mod 100).ToString("00")))
        ' Each invoice is 2 × 120 = 240 € HT.
        Assert.Equal(3L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_FACTURE WHERE NetHT = 240"))
    End Sub

    <Fact>
    Public Sub OnlySelectedTiersGetAnOrderAndTheOthersStayListed()
        Choisir(_Form, "cmbPrestations", CInt(Db.Scalar("SELECT IdPrestation FROM dbo.FAC_PRESTATIONS")))
        Choisir(_Form, "cmbTypeFacture", "P")
        AjouterArticle(1, 2, "")
        AjouterTiers("67000001")
        AjouterTiers("68000002")
        ' Index 1 is 68000002, the second tiers added, and it is the only one ticked.
        DirectCast(Tiers(1), Tiers).Selected = True

        Cliquer(_Form, "btnCreerCommandes")

        Assert.Equal({"67000001"}, NumerosListes())
        Assert.Equal("68000002", Db.Scalar("SELECT NumTiers FROM dbo.FAC_CDE_COMMANDE WHERE TypeFacture = 'P'"))
    End Sub

    <Fact>
    Public Sub ImportSkipsTheTitleRowAndStopsAtTheFirstBlank()
        ' "tiers" matches the sheet Tiers despite the case. The title row is skipped. 99999999 is
        ' read but not listed. Reading stops at the blank, so 67100011 is never reached; hence 1
        ' listed out of 2 read.
        Importer("tiers", ("Feuil1", New Object() {"id", 67000001}),
                          ("Tiers", New Object() {"id", 67100010, 99999999, Nothing, 67100011}))

        Assert.Equal({"67100010"}, NumerosListes())
        Assert.Contains("1 tiers sur les 2 tiers", UserMessage.LastMessage)
    End Sub

    <Fact>
    Public Sub ImportFlagsNumbersThatAreNoTiersOfTheKindAsked()
        Dim chemin = Masse.Classeur(("Tiers", New Object() {"id", "67 100 011", 99999999, 67000001}))
        _Fichiers.Add(chemin)

        ' Loads directly, without the form, asking for tiers of kind Expediteur.
        Dim lus = ImportTiersCollection.Load(chemin, "Tiers", Lordaren.Core.Entities.TypeTiersEnum.Expediteur, Nothing)

        ' Numbers are kept in file order, with the spaces of the text cell removed.
        Assert.Equal({"67100011", "99999999", "67000001"}, lus.Select(Function(t) t.NumeroTiers).ToArray)
        ' 99999999 matches no tiers, and 67000001 is a holder rather than a shipper, so only the
        ' first number is valid.
        Assert.Equal({True, False, False}, lus.Select(Function(t) t.TiersIsValid).ToArray)
        Assert.Equal("EXPEDITIONS HAAS", lus(0).Tiers.DenominationTiers)
    End Sub

    <Fact>
    Public Sub ImportOfAMissingSheetFails()
        ' The workbook has no sheet "Autre", so nothing is listed and the failure message is
        ' shown.
        Importer("Autre", ("Tiers", New Object() {"id", 67100010}))

        Assert.Equal(0, Tiers.Count)
        Assert.Contains("L'importation n'a pas pu être réalisée", UserMessage.LastMessage)
    End Sub

    <Fact>
    Public Sub ArticlesAndTiersAreRemovedOneByOneOrAll()
        AjouterArticle(1, 1, "")
        AjouterArticle(3, 2, "")
        AjouterTiers("67000001")
        AjouterTiers("68000002")

        ' Removing position 0 drops the article of quantity 1, leaving only quantity 3.
        Articles.Position = 0
        Cliquer(_Form, "btnSupprimerArticle")
        Tiers.Position = 1
        Cliquer(_Form, "btnSupprimerTiers")

        Assert.Equal({3D}, Articles.Cast(Of CdeArticle).Select(Function(a) a.NombreElement).ToArray)
        Assert.Equal({"67000001"}, NumerosListes())
        Cliquer(_Form, "btnEffacerArticles")
        Cliquer(_Form, "btnEffacerTiers")
        Assert.Equal(0, Articles.Count)
        Assert.Equal(0, Tiers.Count)
        ' With both lists empty, the create button is disabled.
        Assert.False(Ui.Find(Of Button)(_Form, "btnCreerCommandes").Enabled)
    End Sub

    <Fact>
    Public Sub InfoIconOpensTheImportHelp()
        Dim vu As String = Nothing
        ' The handler catches the help dialog that the click opens modally, reads its caption and
        ' closes it.
        Ui.WhenDialogShows(Of InfoImportTiers)(Sub(d)
                                                   vu = d.Text
                                                   d.Close()
                                               End Sub)
        ' The picture box's protected OnClick is raised directly, as a user's click would.
        Ui.Raise(Ui.Find(Of PictureBox)(_Form, "picInfoFicher"), "OnClick", EventArgs.Empty)

        Assert.Equal("Format du fichier Excel d'importation des tiers", vu)
    End Sub

End Class
