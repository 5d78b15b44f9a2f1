Imports System.IO
Imports GallaTor.UI.Core
Imports GallaTor.UI.Specialized
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Commandes
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Compta
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Editions
Imports Lordaren.InterServices.Objets
Imports Lordaren.Winforms.KryptonToolkit.Controls
Imports Xunit

''' <summary>
''' GestLotsPaiements: the payment lots of a year and an organisme, and the composition of a lot (DetailLotPaiements):
''' receipts (invoices paid at order) attached, detached and reordered; orders created, viewed and deleted from there.
''' </summary>
Public Class LotPaiementsTests
    Implements IDisposable

    ''' <summary>The year the screens choose at start.</summary>
    Private Shared ReadOnly Annee As Integer = Date.Today.Year
    ''' <summary>
    ''' Two-digit year code used for CdAnnee and in lot references; the remainder is padded, so a
    ''' year ending in 05 gives "05" rather than "5".
    ''' </summary>
    Private Shared ReadOnly An As String = (Annee Mod 100).ToString("00")

    ''' <summary>
    ''' The GestLotsPaiements form, opened in the constructor and disposed after each test, so every
    ''' test starts from a freshly loaded screen.
    ''' </summary>
    Private ReadOnly _Form As Form

    ''' <summary>
    ''' CARAE: a service (category IDEN) with a tariffed visit (50 € HT); three tiers; receipts (type R) of 60 €, 120 € and
    ''' 30 € for Martin, Weber and Muller, an invoice (type F) and a cancelled receipt that no lot takes; lots 1 and 2 of
    ''' this year (the first holds Muller's receipt), one of last year, one of GDS67.
    ''' </summary>
    Public Sub New()
        ' Db.Reset runs first so the explicit ids below never meet rows left by another test.
        Db.Reset()
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_PRESTATION VALUES ('CARAE','IDEN','Identification',0,NULL)")
        Db.Execute("INSERT INTO dbo.FAC_PRESTATIONS (IdPrestation,CdOrganisme,CdCategorie,CodePrestation,LibellePrestation,DtDebValidite) VALUES (1,'CARAE','IDEN','BOUC','Bouclage ovin',@p0)", New Date(Annee, 1, 1))
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_ARTICLE VALUES ('CARAE','IDEN','Identification')")
        Db.Execute("INSERT INTO dbo.FAC_REF_ARTICLE (IdReference, CdOrganisme, CdCategorie, LibelleReference) VALUES (11,'CARAE','IDEN','Visite')")
        ' The VAT sector is looked up inside the insert rather than given as a literal id, so the
        ' tariff points at whatever id the reset database holds for that sector.
        Db.Execute("INSERT INTO dbo.FAC_TARIF_ARTICLE (CdOrganisme, CdCategorie, CdReference, Libelle, MontantUnitHT, DtDebValidite, CdSecteurTva) " &
                   "SELECT 'CARAE','IDEN',11,'Visite d''élevage',50,@p0,(SELECT IdSecteurTva FROM dbo.FAC_SECTEUR_TVA WHERE CdComptabilite='CAR' AND Code='N')", New Date(Annee, 1, 1))
        Db.Execute("INSERT INTO dbo.IS_TIERS (IdTiers, TypeTiers, Numero, Nom, Prenom, DtDebutActivite) VALUES (1,1,'67123456','MARTIN','Paul','01/01/2000'),(2,1,'68000001','WEBER','Anne','01/01/2000'),(3,1,'67999999','MULLER','Jean','01/01/2000')")
        Db.Execute("INSERT INTO dbo.IS_TIERS_ADRESSE (CdTiers, TypeAdresse, Civilite, Nom, Adresse1, CodePostal, Commune, Pays) VALUES (1,'P','M.','MARTIN Paul','1 rue des Champs','67000','Strasbourg','France'),(2,'P','Mme','WEBER Anne','2 rue Haute','68000','Colmar','France'),(3,'P','M.','MULLER Jean','3 rue Basse','67500','Haguenau','France')")
        ' The four lots cover the filters the list applies: @p0 is this year's code and @p1 last
        ' year's, and lot 4 belongs to another organisme.
        Db.Execute("INSERT INTO dbo.FAC_LOT_PAIEMENTS (IdLotPaiements, CdOrganisme, CdAnnee, NumeroLot, Libelle, DtCreation) VALUES " &
                   "(1,'CARAE',@p0,1,'Chèques de janvier','01/01/2020'),(2,'CARAE',@p0,2,'Chèques de février','01/02/2020'),(3,'CARAE',@p1,1,'Ancien lot','01/01/2020'),(4,'GDS67',@p0,1,'Autre organisme','01/01/2020')",
                   An, ((Annee - 1) Mod 100).ToString("00"))
        ' Moves the identity sequence past the explicit ids 1 to 4, so a lot created through the
        ' screen gets id 5 instead of colliding with lot 1.
        Db.Execute("SELECT setval(pg_get_serial_sequence('dbo.fac_lot_paiements', 'idlotpaiements'), 4)")
        ' Orders 4 and 5 belong to the invoice and the cancelled receipt seeded below.
        Db.Execute("INSERT INTO dbo.FAC_CDE_COMMANDE (IdCommande, CdPrestation, CdOrganisme, CdAnnee, TypeFacture, TypePaiement, TypeTiers, NumTiers, NumDetenteur, DtCreation) VALUES " &
                   "(1,1,'CARAE',@p0,'R','C',1,'67123456','67123456',now()),(2,1,'CARAE',@p0,'R','C',1,'68000001','68000001',now()),(3,1,'CARAE',@p0,'R','C',1,'67999999','67999999',now())," &
                   "(4,1,'CARAE',@p0,'F',NULL,1,'67123456','67123456',now()),(5,1,'CARAE',@p0,'R','C',1,'67123456','67123456',now())", An)
        ' Same sequence alignment for orders: an order created from the lot dialog gets id 6.
        Db.Execute("SELECT setval(pg_get_serial_sequence('dbo.fac_cde_commande', 'idcommande'), 5)")
        ' Invoice 3 already sits in lot 1 at rank 1; invoice 5 has Annule = -1. With invoice 4 of
        ' type F, these are the three rows the attach list must leave out.
        Db.Execute("INSERT INTO dbo.FAC_FACTURE (IdFacture, CdOrganisme, Annee, CdPrestation, CdCommande, TypeFacture, TypeTiers, NumTiers, NumDetenteur, NetHT, NetTTC, DtCreation, Annule, CdLotPaiements, OrdreLotPaiements) VALUES " &
                   "(1,'CARAE',@p0,1,1,'R',1,'67123456','67123456',50,60,now(),0,NULL,NULL),(2,'CARAE',@p0,1,2,'R',1,'68000001','68000001',100,120,now(),0,NULL,NULL)," &
                   "(3,'CARAE',@p0,1,3,'R',1,'67999999','67999999',25,30,now(),0,1,1),(4,'CARAE',@p0,1,4,'F',1,'67123456','67123456',50,60,now(),0,NULL,NULL)," &
                   "(5,'CARAE',@p0,1,5,'R',1,'67123456','67123456',50,60,now(),-1,NULL,NULL)", An)
        ' Aligns the invoice sequence so a receipt created in a test gets id 6.
        Db.Execute("SELECT setval(pg_get_serial_sequence('dbo.fac_facture', 'idfacture'), 5)")
        _Form = Ui.Open("GestLotsPaiements")
        ' The organisme is set after the form opens; the lot list loads for that organisme and the
        ' current year.
        Ui.Find(Of OrganismeSelector)(_Form, "ctlOrganisme").Organisme = Organisme.GetOrganisme("CARAE")
        ' Lets the screen finish reacting to the organisme change before a test reads its grids.
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposing the form closes it, so no window is left open between tests.
        _Form.Dispose()
    End Sub

#Region "Working the screens"

    ''' <summary>
    ''' Clicks a button the way a user could. The assertion fails with the button's name when it is
    ''' disabled or hidden, instead of letting the test click something a user could not.
    ''' </summary>
    Private Shared Sub Click(f As Control, name As String)
        Dim b = Ui.Find(Of Button)(f, name)
        Assert.True(b.Enabled AndAlso b.Visible, name & " n'est pas actif.")
        b.PerformClick()
        ' Handlers that queue work are drained before the caller checks the result.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' A button counts as usable only when it is both enabled and visible, the same condition Click
    ''' asserts.
    ''' </summary>
    Private Shared Function Enabled(f As Control, name As String) As Boolean
        Dim b = Ui.Find(Of Button)(f, name)
        Return b.Enabled AndAlso b.Visible
    End Function

    Private Shared Sub Choose(f As Control, name As String, value As Object)
        ' The named control wraps exactly one ComboBox; Single throws if it holds none or several.
        Dim combo = Ui.Find(Of Control)(f, name).Controls.OfType(Of ComboBox).Single
        ' Selects by item value, not by text. FindIndex gives -1 when no item matches, which
        ' leaves the combo with no selection.
        combo.SelectedIndex = combo.Items.Cast(Of ComboItem).ToList.FindIndex(Function(i) Object.Equals(i.Value, value))
        ' ValidateChildren commits the new selection before the screen reacts to it.
        f.FindForm.ValidateChildren()
        Application.DoEvents()
    End Sub

    ''' <summary>The values of a grid's column, row by row.</summary>
    Private Shared Function Column(f As Control, grid As String, name As String) As List(Of String)
        ' FormattedValue gives the text as displayed, with the grid's formats applied, so padded
        ' numbers and dates compare as the user sees them.
        Return Ui.Find(Of DataGridView)(f, grid).Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(name).FormattedValue)).ToList
    End Function

    Private Function Lots() As List(Of String)
        ' The lot labels in display order, used both in assertions and by OpenLot to find a row.
        Return Column(_Form, "dGrid_Bordereaux", "Col_Libelle")
    End Function

    ''' <summary>Double-clicks the lot of that label in the list, which loads it in the lot panel.</summary>
    Private Sub OpenLot(libelle As String)
        ' Moves the binding source to the lot's row. IndexOf returns -1 for an unknown label, so
        ' the label must be one the list shows.
        Ui.Part(Of BindingSource)(_Form, "dBind_Lots").Position = Lots.IndexOf(libelle)
        ' Raises the grid's protected OnDoubleClick directly, because a real double-click cannot
        ' be sent to a form under test.
        Ui.Raise(Ui.Find(Of DataGridView)(_Form, "dGrid_Bordereaux"), "OnDoubleClick", EventArgs.Empty)
    End Sub

    ''' <summary>Opens the composition of the lot of that label, chooses the category IDEN and works the dialog.</summary>
    Private Sub Compose(libelle As String, work As Action(Of DetailLotPaiements))
        ' The lot must be loaded before the composition button works on it.
        OpenLot(libelle)
        ' The first action opens the DetailLotPaiements dialog; the second runs against the dialog
        ' while it is open.
        Commandes.Dans(Of DetailLotPaiements)(Sub() Click(_Form, "Btn_CompositionLot"),
            Sub(d)
                ' IDEN is chosen before the test's own steps, so every test works on the lists of
                ' that category.
                Choose(d, "cmbCategorie", "IDEN")
                work(d)
            End Sub)
    End Sub

    Private Shared Function Attachable(d As Form) As List(Of String)
        ' Names of the tiers whose receipts can still be attached, in grid order.
        Return Column(d, "dGrid_FacturesEnCours", "Col_Nom")
    End Function

    Private Shared Function Attached(d As Form) As List(Of String)
        Dim grid = Ui.Find(Of DataGridView)(d, "dGrid_RecusRattachees")
        ' Each row reads as "rank name", e.g. "1 MARTIN Paul", so one assertion covers both the
        ' order and who is attached.
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("DataGridViewTextBoxColumn6").FormattedValue) & " " & CStr(r.Cells("DataGridViewTextBoxColumn3").FormattedValue)).ToList
    End Function

    Private Shared Sub Current(d As Form, source As String, index As Integer)
        ' Setting Position selects the row that the next button acts on; DoEvents lets the screen
        ' update the buttons for that row.
        Ui.Part(Of BindingSource)(d, source).Position = index
        Application.DoEvents()
    End Sub

    ''' <summary>The invoices of a lot in the database, in their order: "rank name-of-tiers-number".</summary>
    Private Shared Function InLot(idLot As Integer) As String
        ' Reads the lot from the database rather than the screen, so the ranks the dialog saved
        ' are checked, e.g. "1 67123456, 2 68000001".
        Return CStr(Db.Scalar("SELECT string_agg(OrdreLotPaiements || ' ' || NumTiers, ', ' ORDER BY OrdreLotPaiements) FROM dbo.FAC_FACTURE WHERE CdLotPaiements = @p0", idLot))
    End Function

#End Region

#Region "Jobs"

    <Fact>
    Public Sub ListsTheLotsOfTheYearAndOrganisme()
        ' The list is sorted by lot number in descending order, so lot 2 comes before lot 1. Last
        ' year's lot and the GDS67 lot are absent.
        Assert.Equal({"Chèques de février", "Chèques de janvier"}, Lots)
        Assert.Equal({"0002", "0001"}, Column(_Form, "dGrid_Bordereaux", "Col_LibNumOrdre"))
        ' Row 1 is January's lot, which holds Muller's receipt.
        Assert.Equal("1", Column(_Form, "dGrid_Bordereaux", "Col_NbPaiements")(1))
        Assert.Contains("Nb lots de paiements : 2", Ui.Status(_Form))
        ' Choosing last year reloads the list, which then shows only the old lot.
        Ui.Find(Of GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector)(_Form, "ctlAnnee").Annee = New GallaTor.TimeDateHelpers.Annee(Annee - 1)
        Application.DoEvents()
        Assert.Equal({"Ancien lot"}, Lots)
    End Sub

    <Fact>
    Public Sub CreatesALotNumberedAfterTheOthersAndOpensItsComposition()
        ' Btn_New clears the form for a new label; Btn_Creer then saves the lot and opens its
        ' composition.
        Click(_Form, "Btn_New")
        Ui.Type(_Form, Ui.Find(Of Control)(_Form, "txtLibelle"), "Chèques de mars")
        Dim composed = False
        Commandes.Dans(Of DetailLotPaiements)(Sub() Click(_Form, "Btn_Creer"), Sub(d) composed = True)
        Assert.True(composed)
        ' CARAE already has lots 1 and 2 this year, so the new lot gets number 3.
        Assert.Equal(3, CInt(Db.Scalar("SELECT NumeroLot FROM dbo.FAC_LOT_PAIEMENTS WHERE Libelle = 'Chèques de mars' AND CdOrganisme = 'CARAE' AND CdAnnee = @p0", An)))
        Assert.Equal("Chèques de mars", Lots(0))
        ' The number is shown padded to four digits: 3 appears as "0003", first in the list.
        Assert.Equal("0003", Column(_Form, "dGrid_Bordereaux", "Col_LibNumOrdre")(0))
        ' The numbering is per organisme and year: GDS67 has lot 1 of this year, its next is 2.
        Dim autre As New LotPaiements With {.Annee = New GallaTor.Objets.References.Annee(Annee), .CodeOrganisme = "GDS67"}
        ' Saving a lot directly, without the screen, applies the same per organisme and year
        ' numbering.
        Assert.True(autre.SaveToDatabase())
        Assert.Equal(2, autre.NumeroLot)
    End Sub

    <Fact>
    Public Sub ModifiesALot()
        OpenLot("Chèques de janvier")
        Ui.Type(_Form, Ui.Find(Of Control)(_Form, "txtLibelle"), "Chèques de janvier (bis)")
        Ui.Type(_Form, Ui.Find(Of Control)(_Form, "Txt_Commentaire"), "Remis en banque")
        Click(_Form, "Btn_Modifier")
        ' Both the label and the comment must be saved on lot 1, which the WHERE on the new label
        ' checks.
        Assert.Equal("Remis en banque", Db.Scalar("SELECT Commentaire FROM dbo.FAC_LOT_PAIEMENTS WHERE IdLotPaiements = 1 AND Libelle = 'Chèques de janvier (bis)'"))
        Assert.Equal({"Chèques de février", "Chèques de janvier (bis)"}, Lots)
        ' After a modification the characteristics group is hidden again.
        Assert.False(Ui.Find(Of Control)(_Form, "grpBoxCaracteristique").Visible)
    End Sub

    <Fact>
    Public Sub ValidatesALotAndRemovesItsValidation()
        OpenLot("Chèques de janvier")
        ' A lot not yet validated has no validation to remove.
        Assert.False(Enabled(_Form, "Btn_OterValidation"))
        Click(_Form, "Btn_Valider")
        ' Validation stamps DtCompta with today's date.
        Assert.Equal(Date.Today, CDate(Db.Scalar("SELECT DtCompta FROM dbo.FAC_LOT_PAIEMENTS WHERE IdLotPaiements = 1")))
        ' Row 1 is January's lot, and only the first ten characters are compared, so the cell must
        ' begin with the short date.
        Assert.Equal(Date.Today.ToShortDateString, Column(_Form, "dGrid_Bordereaux", "Col_Paiement_DtValidation")(1).Substring(0, 10))
        ' Once validated, the lot can be neither validated again nor deleted.
        Assert.False(Enabled(_Form, "Btn_Valider"))
        Assert.False(Enabled(_Form, "Btn_Supprimer"))
        Click(_Form, "Btn_OterValidation")
        ' Removing the validation sets DtCompta back to NULL and makes both actions available
        ' again.
        Assert.Equal(DBNull.Value, Db.Scalar("SELECT DtCompta FROM dbo.FAC_LOT_PAIEMENTS WHERE IdLotPaiements = 1"))
        Assert.True(Enabled(_Form, "Btn_Valider"))
        Assert.True(Enabled(_Form, "Btn_Supprimer"))
    End Sub

    <Fact>
    Public Sub ALotWithoutPaymentsIsNeitherValidatedNorPrinted()
        OpenLot("Chèques de février")
        ' February's lot holds no receipt, so both buttons stay off.
        Assert.False(Enabled(_Form, "Btn_Valider"))
        Assert.False(Enabled(_Form, "Btn_Imprimer"))
    End Sub

    <Fact>
    Public Sub DeletesALotAndDetachesItsInvoices()
        OpenLot("Chèques de janvier")
        Click(_Form, "Btn_Supprimer")
        ' The lot row is deleted and invoice 3, which was in it, loses its lot.
        Assert.Equal(0L, CLng(Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_LOT_PAIEMENTS WHERE IdLotPaiements = 1")))
        Assert.Equal(DBNull.Value, Db.Scalar("SELECT CdLotPaiements FROM dbo.FAC_FACTURE WHERE IdFacture = 3"))
        Assert.Equal({"Chèques de février"}, Lots)
    End Sub

    <Fact>
    Public Sub PrintsALotToItsFile()
        OpenLot("Chèques de janvier")
        ' The print dialog's own button writes the report; the last user message then holds the
        ' file's path.
        Commandes.Dans(Of PrintEtatLotPaiements)(Sub() Click(_Form, "Btn_Imprimer"), Sub(d) Click(d, "btnImprimer"))
        Dim message = UserMessage.LastMessage
        ' The path is cut from the message starting at the editions folder, so any wording before
        ' it is ignored.
        Dim html = File.ReadAllText(message.Substring(message.IndexOf(GallaTor.Objets.Editions.BaseEtat.DossierEditions, StringComparison.Ordinal)))
        Assert.Contains("Lot de paiements n°CARAE-" & An & "-0001", html)
        ' The tiers number is displayed in groups of digits, "67 999 999", and the rank column
        ' carries class "n".
        Assert.Contains("<td class=""n"">1</td><td>67 999 999</td><td>MULLER Jean</td><td>Haguenau</td>", html)
        Assert.Contains("Nombre de paiements : 1", html)
    End Sub

    <Fact>
    Public Sub AttachesReordersAndDetachesReceipts()
        Compose("Chèques de février",
            Sub(d)
                ' Only the receipts of no lot, not cancelled, are offered, by tiers.
                Assert.Equal({"MARTIN Paul", "WEBER Anne"}, Attachable(d))
                ' Each click attaches the current receipt of the offered list. Two clicks attach
                ' both, ranked 1 and 2 in the order taken.
                Click(d, "Btn_AjouterLot")
                Click(d, "Btn_AjouterLot")
                Assert.Empty(Attachable(d))
                Assert.Equal({"1 MARTIN Paul", "2 WEBER Anne"}, Attached(d))
                Assert.Equal("1 67123456, 2 68000001", InLot(2))
                ' 60 + 120 = 180,00; only the start is compared, so the currency suffix does not
                ' matter.
                Assert.StartsWith("180,00", Ui.Find(Of Control)(d, "Txt_TotalTTC").Controls.OfType(Of TextBoxBase).Single.Text)

                ' Row 1 is Weber; Btn_Up swaps it with the row above, in the grid and in the saved
                ' ranks.
                Current(d, "dBind_RecusRattachees", 1)
                Click(d, "Btn_Up")
                Assert.Equal({"1 WEBER Anne", "2 MARTIN Paul"}, Attached(d))
                Assert.Equal("1 68000001, 2 67123456", InLot(2))
                ' The selection follows the row moved.
                Assert.Equal(0, Ui.Part(Of BindingSource)(d, "dBind_RecusRattachees").Position)
                ' Btn_Down on the same row, now at 0, restores the first order and moves the
                ' selection to 1.
                Click(d, "Btn_Down")
                Assert.Equal({"1 MARTIN Paul", "2 WEBER Anne"}, Attached(d))
                Assert.Equal(1, Ui.Part(Of BindingSource)(d, "dBind_RecusRattachees").Position)

                Current(d, "dBind_RecusRattachees", 0)
                ' Detaching Martin at rank 1 moves Weber up to rank 1, so ranks stay consecutive
                ' from 1.
                Click(d, "Btn_RetirerLot")
                Assert.Equal({"1 WEBER Anne"}, Attached(d))
                Assert.Equal("1 68000001", InLot(2))
                Assert.Equal({"MARTIN Paul"}, Attachable(d))
                ' Detached, the receipt can be attached again (it was not deleted).
                Click(d, "Btn_AjouterLot")
                Assert.Equal({"1 WEBER Anne", "2 MARTIN Paul"}, Attached(d))
            End Sub)
        ' Row 0 of the main list is February's lot, whose count now reflects the two receipts.
        Assert.Equal("2", Column(_Form, "dGrid_Bordereaux", "Col_NbPaiements")(0))
    End Sub

    <Fact>
    Public Sub UpMovesTheSelectionOneRowFromTheMiddle()
        ' OrdreLotPaiements = IdFacture + 1 puts Martin at rank 2 and Weber at rank 3, behind
        ' Muller's rank 1.
        Db.Execute("UPDATE dbo.FAC_FACTURE SET CdLotPaiements = 1, OrdreLotPaiements = IdFacture + 1 WHERE IdFacture IN (1, 2)")
        Dim years = Ui.Find(Of GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector)(_Form, "ctlAnnee")
        ' Switching the year away and back makes the lot list reload with the new contents.
        years.Annee = New GallaTor.TimeDateHelpers.Annee(Annee - 1)
        years.Annee = New GallaTor.TimeDateHelpers.Annee(Annee)
        Application.DoEvents()
        Compose("Chèques de janvier",
            Sub(d)
                Assert.Equal({"1 MULLER Jean", "2 MARTIN Paul", "3 WEBER Anne"}, Attached(d))
                ' Moving up from the middle row swaps only rows 0 and 1; Weber keeps rank 3.
                Current(d, "dBind_RecusRattachees", 1)
                Click(d, "Btn_Up")
                Assert.Equal({"1 MARTIN Paul", "2 MULLER Jean", "3 WEBER Anne"}, Attached(d))
                Assert.Equal(0, Ui.Part(Of BindingSource)(d, "dBind_RecusRattachees").Position)
            End Sub)
    End Sub

    <Fact>
    Public Sub AValidatedLotIsNotRecomposed()
        OpenLot("Chèques de janvier")
        ' Validation must happen before the dialog opens; the dialog then shows the lot as locked.
        Click(_Form, "Btn_Valider")
        Commandes.Dans(Of DetailLotPaiements)(Sub() Click(_Form, "Btn_CompositionLot"),
            Sub(d)
                Choose(d, "cmbCategorie", "IDEN")
                Current(d, "dBind_RecusRattachees", 0)
                ' Every action that changes the composition is off, including creating an order.
                For Each b In {"Btn_AjouterLot", "Btn_RetirerLot", "Btn_Up", "Btn_Down", "Btn_New"}
                    Assert.False(Enabled(d, b), b)
                Next
            End Sub)
        Dim lot = LotPaiements.Load(1)
        ' The business objects refuse as well: both calls return False on a validated lot, so the
        ' lock does not depend on the screen.
        Assert.False(Facture.Load(1).RattacherLotPaiements(lot, 2))
        Assert.False(lot.Factures(0).OterRattachementLotPaiements())
    End Sub

    <Fact>
    Public Sub CreatesAnOrderFromTheLotAndListsItsReceipt()
        Compose("Chèques de février",
            Sub(d)
                ' Chooses the order item of value 1 before Btn_New opens the order screen.
                Choose(d, "cmbNewCde", 1)
                Commandes.Dans(Of MajCommande)(Sub() Click(d, "Btn_New"),
                    Sub(m)
                        ' Entered on the order screen: Muller's number, a receipt paid by the
                        ' seeded payment type, and a quantity for the visit article.
                        Commandes.SaisirTiers(m, "67999999")
                        Commandes.Choisir(m, "cmbTypeFacture", "R")
                        Commandes.Choisir(m, "cmbTypePaiement", "C")
                        Commandes.Quantite(m, "1_1", 2)
                        Commandes.Cliquer(m, "Btn_Valider")
                    End Sub)
                ' Muller's new receipt belongs to no lot, so it joins the offered list, sorted by
                ' name.
                Assert.Equal({"MARTIN Paul", "MULLER Jean", "WEBER Anne"}, Attachable(d))
            End Sub)
    End Sub

    <Fact>
    Public Sub ViewsAndDeletesAnOrderFromTheLot()
        Compose("Chèques de février",
            Sub(d)
                ' Row 1 of the offered list is Weber's receipt, whose order is 2.
                Current(d, "dBindFacturesEnCours", 1)
                Dim shown As Integer
                ' The order screen opens on the selected receipt's order, which is read from its
                ' InitCommande part.
                Commandes.Dans(Of MajCommande)(Sub() Click(d, "btnViewCommande"), Sub(m) shown = Ui.Part(Of Commande)(m, "InitCommande").IdCommande)
                Assert.Equal(2, shown)
                ' Answering No to the confirmation keeps both orders.
                UserMessage.AutoResponse = UserMessageResponse.No
                Click(d, "Btn_SupprimerCde")
                Assert.Equal(2L, CLng(Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_CDE_COMMANDE WHERE IdCommande IN (1, 2)")))
                ' Answering Yes deletes order 2, and Weber's receipt leaves the offered list.
                UserMessage.AutoResponse = UserMessageResponse.Yes
                Click(d, "Btn_SupprimerCde")
                Assert.Equal(0L, CLng(Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_CDE_COMMANDE WHERE IdCommande = 2")))
                Assert.Equal({"MARTIN Paul"}, Attachable(d))
            End Sub)
    End Sub

#End Region

End Class
