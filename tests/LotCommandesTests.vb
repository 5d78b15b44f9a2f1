Imports Lordaren.Facturation.Winforms.KryptonToolkit.Controls
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Commandes
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Editions
Imports Lordaren.InterServices.Objets
Imports Xunit

''' <summary>LotCommandes: the order batches of an organisme and a year, their edition (CtlMajLotCde) and their orders (DetailCommandes).</summary>
Public Class LotCommandesTests
    Implements IDisposable

    ''' <summary>
    ''' The batch form for CARAE and the orders' year, opened after the batch is made.
    ''' </summary>
    Private ReadOnly _Form As Form

    ''' <summary>Two orders paid at order time (one per tiers) made into batch 1 from the orders in progress, then LotCommandes on CARAE 2024.</summary>
    Public Sub New()
        Commandes.Charger()
        Commandes.EnCours(
            Sub(actives)
                ' One order per tiers with a single article each, quantity 1 then 2.
                SaisirCommande(actives, "68000001", "R", ("1_1", 1D))
                SaisirCommande(actives, "67123456", "R", ("1_2", 2D))
                ' Ticks rows 0 and 1 so that both orders go into the new batch.
                Commandes.Cocher(actives, "dBindCommandes", 0, 1)
                Commandes.Dans(Of CreerLotCde)(Sub() Cliquer(actives, "Btn_CreerLot"),
                    Sub(c)
                        ' REF-1 is the reference the edit and cancel tests compare against.
                        Saisir(c, "Txt_RefExterne", "REF-1")
                        Cliquer(c, "Btn_Creer")
                    End Sub)
            End Sub)
        _Form = Ui.Open("LotCommandes")
        Ui.Find(Of Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector)(_Form, "ctlOrganisme").Organisme = Organisme.GetOrganisme("CARAE")
        ' The year matches the orders; pending messages are run so the batch grid is filled before
        ' any test reads it.
        Ui.Find(Of GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector)(_Form, "ctlAnnee").Annee = New GallaTor.TimeDateHelpers.Annee(Commandes.Annee)
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Form.Dispose()
    End Sub

    Private Sub Charger()
        ' Opens batch row 0 for editing in the form's edit fields.
        Commandes.Ouvrir(_Form, "dGrid_Lots", "dBindLots", 0)
    End Sub

    Private Function Cellule(propriete As String) As Object
        Dim grille = Ui.Find(Of DataGridView)(_Form, "dGrid_Lots")
        ' The column is found by bound property rather than position, and row 0 is the only batch.
        Return grille.Rows(0).Cells(grille.Columns.Cast(Of DataGridViewColumn).Single(Function(c) c.DataPropertyName = propriete).Index).Value
    End Function

    <Fact>
    Public Sub BatchesAreListedAndAModifiedOneIsSavedAndShown()
        Assert.Equal(1, Lignes(_Form, "dGrid_Lots"))
        Assert.Contains("Nb lots : 1", Ui.Status(_Form))
        Charger()
        Saisir(_Form, "Txt_RefExterne", "REF-2")
        ' The change reaches both the table and the grid cell.
        Cliquer(_Form, "Btn_Modifier")
        Assert.Equal("REF-2", Db.Scalar("SELECT ReferenceExterne FROM dbo.FAC_LOT_CDE"))
        Assert.Equal("REF-2", Cellule("ReferenceExterne"))
    End Sub

    <Fact>
    Public Sub DeletedBatchPutsItsOrdersBackInProgress()
        Charger()
        ' Deleting the batch leaves its 2 orders without a batch.
        Cliquer(_Form, "Btn_Supprimer")
        Assert.Equal(0, Lignes(_Form, "dGrid_Lots"))
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_LOT_CDE"))
        Assert.Equal(2L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_CDE_COMMANDE WHERE CdLotCommandes IS NULL"))
    End Sub

    <Fact>
    Public Sub CancelledEditLeavesTheBatchAsItWas()
        Charger()
        Saisir(_Form, "Txt_RefExterne", "REF-3")
        ' Cancelling leaves edit mode (the Modify button is hidden) and the stored reference stays
        ' REF-1.
        Cliquer(_Form, "Btn_Annuler")
        Assert.False(Ui.Find(Of Button)(_Form, "Btn_Modifier").Visible)
        Assert.Equal("REF-1", Db.Scalar("SELECT ReferenceExterne FROM dbo.FAC_LOT_CDE"))
    End Sub

    <Fact>
    Public Sub BatchListIsPrintedByName()
        Charger()
        Commandes.Dans(Of PrintEtatLotCommandes)(Sub() Cliquer(_Form, "Btn_PrintListe"), Sub(p) Cliquer(p, "btnImprimer"))
        Dim html = DernierDocument()
        Assert.Contains("Lot n° CARAE-24-0001", html)
        ' Tiers are listed by name: MARTIN before WEBER.
        Assert.True(html.IndexOf("MARTIN", StringComparison.Ordinal) < html.IndexOf("WEBER", StringComparison.Ordinal))
        Assert.Contains("Total (2 commande(s))", html)
    End Sub

    <Fact>
    Public Sub OrdersOfABatchAreShownAndTheirReceiptsPrinted()
        Charger()
        Commandes.Dans(Of DetailCommandes)(Sub() Cliquer(_Form, "Btn_ViewDetail"),
            Sub(d)
                Assert.Equal(2, Lignes(d, "dGrid_Commandes"))
                ' Both orders are ticked, and one RECU history row is expected for each.
                Commandes.Cocher(d, "dBindCommandes", 0, 1)
                Cliquer(d, "Btn_EditAllRecu")
            End Sub)
        Assert.Equal(2L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_EDI_HISTO h JOIN dbo.FAC_EDI_MODELE m ON m.CdEdition = h.CdEdition WHERE m.TypeDocument = 'RECU'"))
    End Sub

    <Fact>
    Public Sub AnOrderIsEditedFromItsBatch()
        Charger()
        Commandes.Dans(Of DetailCommandes)(Sub() Cliquer(_Form, "Btn_ViewDetail"),
            Sub(d)
                Commandes.Dans(Of MajCommande)(Sub() Commandes.Ouvrir(d, "dGrid_Commandes", "dBindCommandes", 0),
                    Sub(m)
                        ' Article 1_2 goes to 3, i.e. 37,50 HT plus 3,75 of tax, 41,25; the ::text
                        ' cast gives a dot whatever the culture.
                        Quantite(m, "1_2", 3D)
                        Cliquer(m, "Btn_Valider")
                    End Sub)
            End Sub)
        ' The first order by tiers is MARTIN's: 3 x 12,50 HT at 10 %.
        Assert.Equal("41.25", Db.Scalar("SELECT NetTTC::text FROM dbo.FAC_FACTURE WHERE NumTiers = '67123456'"))
    End Sub

End Class
