Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports Lordaren.Facturation.Process.Extractions
Imports Lordaren.InterServices.Objets
Imports Lordaren.Winforms.KryptonToolkit.Controls
Imports Xunit

''' <summary>ExtractCommandes: the holders to whom the milk-recording service is still to be ordered, and their orders.</summary>
Public Class ExtractCommandesTests
    Implements IDisposable

    ''' <summary>
    ''' Set by Ouvrir and disposed after each test.
    ''' </summary>
    Private _Form As Form

    Public Sub New()
        ' Loads the fixture holders, prestations and tariffs the searches below read.
        Masse.Charger()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Form?.Dispose()
    End Sub

    Private Sub Ouvrir()
        _Form = Ui.Open("ExtractCommandes")
    End Sub

    Private ReadOnly Property Lignes As List(Of CommandeAExtraire)
        Get
            ' Rebuilt on every read, so it always reflects the latest search or order creation.
            Return Ui.Part(Of BindingSource)(_Form, "dBindData").Cast(Of CommandeAExtraire).ToList
        End Get
    End Property

    Private Function Numeros() As String()
        ' Raw tiers numbers, without the grouping shown on screen.
        Return Lignes.Select(Function(l) l.Tiers.Numero).ToArray
    End Function

    Private Sub Rechercher(Optional mois As String = Nothing)
        ' Without a month, the period stays as last chosen, or unset on a fresh form.
        If mois IsNot Nothing Then Choisir(_Form, "cmbPeriode", mois)
        Cliquer(_Form, "Btn_Rechercher")
    End Sub

    Private Sub ToutChoisir()
        ' The "Tout sélectionner" link is clicked by raising its protected handler with the
        ' control's first link.
        Dim lien = Ui.Find(Of MultiSelect)(_Form, "MultiSel_Liste").Controls.OfType(Of LinkLabel).Single(Function(l) l.Text = "Tout sélectionner")
        Ui.Raise(lien, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(lien.Links(0)))
    End Sub

    <Fact>
    Public Sub SearchShowsRowsAndErrorsThenOrdersOfTheChosenRowsAreSaved()
        Ouvrir()
        ' Period 03 lists three holders in ascending tiers number.
        Rechercher("03")
        Assert.Equal({"67000001", "67000003", "68000002"}, Numeros())
        Assert.Equal("CPL, HCP", Lignes(0).Categories)
        Assert.Contains("Nb prestations totales : 3", Ui.Status(_Form))

        ' Row 1 is 67000003, and the error source shows the errors of the current row, here an
        ' address error only.
        Ui.Part(Of BindingSource)(_Form, "dBindData").Position = 1
        Dim erreurs = Ui.Part(Of BindingSource)(_Form, "dBindErrors").Cast(Of ProcessError).ToList
        Assert.Equal({CommandeExtractor.ErreurAdresse}, erreurs.Select(Function(e) e.ErrorNumber).ToArray)

        ToutChoisir()
        ' Only 2 of the 3 rows count as selected: the row with the address error is left out.
        Assert.Contains("sélect. : 2", Ui.Status(_Form))
        Cliquer(_Form, "Btn_CreerCde")

        ' The ordered holders drop out of the list, and only the row in error remains.
        Assert.Equal({"67000003"}, Numeros())
        ' One order per ordered holder, for month 03 and the two-digit year under bon CARAE.CLA;
        ' there are four single-element articles in all and two invoices of 260 HT.
        Assert.Equal(2L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_CDE_COMMANDE WHERE MoisCL = '03' AND CdAnnee = @p0 AND BonCommandeUid = 'CARAE.CLA' AND NumTiers IN ('67000001','68000002')",
                                   (Date.Today.Year Mod 100).ToString("00")))
        Assert.Equal(4L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_CDE_ARTICLE WHERE NombreElement = 1"))
        Assert.Equal(2L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_FACTURE WHERE NetHT = 260 AND MoisCL = '03'"))
    End Sub

    <Fact>
    Public Sub SearchWithoutPrestationIsRefused()
        ' With no prestation in any group, the form shows its error text, searches find nothing
        ' and ordering stays disabled.
        Db.Execute("UPDATE dbo.FAC_PRESTATIONS SET Groupe = NULL")
        Ouvrir()

        Assert.Equal("## ERREUR !! ##", Ui.Find(Of Control)(_Form, "Txt_Prestation").Controls.OfType(Of TextBoxBase).Single.Text)
        Rechercher()
        Assert.Empty(Lignes)
        Assert.False(Ui.Find(Of Button)(_Form, "Btn_CreerCde").Enabled)
    End Sub

    <Fact>
    Public Sub TiersOrderedForThePeriodAreLeftOutOfItsSearchOnly()
        Ouvrir()
        Rechercher("03")
        ToutChoisir()
        Cliquer(_Form, "Btn_CreerCde")

        ' The same period now leaves out the two holders just ordered, while period 04 lists all
        ' three again.
        Rechercher("03")
        Assert.Equal({"67000003"}, Numeros())
        Rechercher("04")
        Assert.Equal(3, Lignes.Count)
    End Sub

    <Fact>
    Public Sub SearchKeepsToTheDepartementTheCategoriesAndTheMaximum()
        Ouvrir()
        Ui.Find(Of DepartementSelector)(_Form, "ctlDepartement").Departement = Departement.BasRhin
        ' Bas-Rhin only and the HCP box off leave 67000001 and 67000003.
        Ui.Find(Of CheckBox)(_Form, "Ck_ElevHCP").Checked = False
        Rechercher("03")
        Assert.Equal({"67000001", "67000003"}, Numeros())

        ' A maximum of 1 keeps only the lowest tiers number; Rechercher() keeps period 03.
        Ui.Type(_Form, Ui.Find(Of Control)(_Form, "Txt_MaxElev"), "1")
        Rechercher()
        Assert.Equal({"67000001"}, Numeros())
    End Sub

    <Fact>
    Public Sub ChangingThePeriodDropsTheRowsOfTheLastSearch()
        Ouvrir()
        Rechercher("03")
        ToutChoisir()

        ' Changing the period empties the rows and disables ordering, even with rows selected.
        Choisir(_Form, "cmbPeriode", "04")

        Assert.Empty(Lignes)
        Assert.False(Ui.Find(Of Button)(_Form, "Btn_CreerCde").Enabled)
    End Sub

    <Fact>
    Public Sub RowsStayInErrorWhenNoMonthIsChosenOrTheBonHasNoArticle()
        Ouvrir()
        Rechercher()
        ToutChoisir()
        Cliquer(_Form, "Btn_CreerCde")
        ' Without a month, both selectable rows get the period error and nothing is ordered.
        Assert.Equal(2, Lignes.Where(Function(l) l.Errors.Any(Function(e) e.ErrorNumber = CommandeExtractor.ErreurPeriode)).Count)

        ' Without any tariff article, the bon cannot be built: the rows stay listed with that
        ' error and no order is written.
        Db.Execute("DELETE FROM dbo.FAC_TARIF_ARTICLE")
        Rechercher("03")
        ToutChoisir()
        Cliquer(_Form, "Btn_CreerCde")
        Assert.Equal(3, Lignes.Count)
        Assert.Equal(2, Lignes.Where(Function(l) l.Errors.Any(Function(e) e.ErrorNumber = CommandeExtractor.ErreurBonCommande)).Count)
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_CDE_COMMANDE"))
    End Sub

End Class
