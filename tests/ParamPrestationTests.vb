Imports Lordaren.InterServices.Objets
Imports Lordaren.Winforms.KryptonToolkit.Controls
Imports Xunit

''' <summary>ParamPrestation: the service categories of an organisme and their services.</summary>
Public Class ParamPrestationTests
    Implements IDisposable

    Private ReadOnly _Form As Form

    Public Sub New()
        Db.Reset()
        ' The insert has no column list, so the five values of each row follow the table's column
        ' order. VIDE has no prestation, and the GDS67 category must not appear for CARAE.
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_PRESTATION VALUES ('CARAE','CONS','Conseil',0,NULL), ('CARAE','VIDE','Sans prestation',0,NULL), ('GDS67','AUTR','Autre',0,NULL)")
        ' Both prestations are in CONS, so CONS is the current category after loading and its two
        ' services are listed. P1's rate is stored as the fraction 0.05.
        Db.Execute("INSERT INTO dbo.FAC_PRESTATIONS (CdOrganisme,CdCategorie,CodePrestation,LibellePrestation,TauxRemisePrelAuto,DtDebValidite) VALUES ('CARAE','CONS','P1','Conseil bovin',0.05,'01/01/2024'), ('CARAE','CONS','P2','Conseil ovin',0,'01/01/2024')")
        _Form = Ui.Open("ParamPrestation")
        Ui.Find(Of OrganismeSelector)(_Form, "ctlOrg_Organisme").Organisme = Organisme.GetOrganisme("CARAE")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Form.Dispose()
    End Sub

    Private Sub Click(name As String)
        Ui.Find(Of Button)(_Form, name).PerformClick()
        Application.DoEvents()
    End Sub

    Private Sub Type(name As String, text As String)
        Ui.Type(_Form, Ui.Find(Of Control)(_Form, name), text)
    End Sub

    Private Sub OpenRow(grid As String, source As String, index As Integer)
        ' The row is made current before the double-click, so the editor that opens works on that
        ' row.
        Ui.Part(Of BindingSource)(_Form, source).Position = index
        Ui.Raise(Ui.Find(Of DataGridView)(_Form, grid), "OnDoubleClick", EventArgs.Empty)
    End Sub

    Private Function Count(name As String) As Integer
        ' The count is taken from the grid's rows, so it checks what is displayed rather than the
        ' database.
        Return Ui.Find(Of DataGridView)(_Form, name).Rows.Count
    End Function

    <Fact>
    Public Sub CategoriesAndTheServicesOfTheCurrentOneAreListed()
        Assert.Equal(2, Count("dGrid_CategorieArticle"))
        Assert.Equal(2, Count("dGrid_Prestation"))
        ' The status line counts the two CARAE categories and the two services of the current one.
        Assert.Contains("Nb catégories : 2   -   Nb Prestations : 2", Ui.Status(_Form))
    End Sub

    <Fact>
    Public Sub NewCategoryIsSaved()
        Click("Btn_NewCategorie")
        Type("txtIdCategorie", "SUIV")
        Type("txtLibCategorie", "Suivi")
        Click("Btn_AjouterCategorie")
        Assert.Equal(3, Count("dGrid_CategorieArticle"))
        ' The new category is saved under the organisme chosen in the fixture.
        Assert.Equal("Suivi", Db.Scalar("SELECT LibelleCategorie FROM dbo.FAC_CATEGORIE_PRESTATION WHERE CdOrganisme = 'CARAE' AND IdCategorie = 'SUIV'"))
    End Sub

    <Fact>
    Public Sub ModifiedCategoryIsSavedAndKeepsItsCode()
        OpenRow("dGrid_CategorieArticle", "dBind_Categorie", 0)
        ' When a category is edited, its code box is disabled, which keeps the key unchanged.
        Assert.False(Ui.Find(Of Control)(_Form, "txtIdCategorie").Controls.OfType(Of TextBoxBase).Single.Enabled)
        Type("txtLibCategorie", "Conseil d'élevage")
        Click("Btn_ModifierCategorie")
        Assert.Equal("Conseil d'élevage", Db.Scalar("SELECT LibelleCategorie FROM dbo.FAC_CATEGORIE_PRESTATION WHERE IdCategorie = 'CONS'"))
    End Sub

    <Fact>
    Public Sub OnlyACategoryWithoutServicesIsDeleted()
        OpenRow("dGrid_CategorieArticle", "dBind_Categorie", 0)
        ' CONS has the services P1 and P2, so its delete button is disabled.
        Assert.False(Ui.Find(Of Button)(_Form, "Btn_SupprimerCategorie").Enabled)
        OpenRow("dGrid_CategorieArticle", "dBind_Categorie", 1)
        ' VIDE has no service, so it can be deleted.
        Click("Btn_SupprimerCategorie")
        Assert.Equal(1, Count("dGrid_CategorieArticle"))
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_CATEGORIE_PRESTATION WHERE IdCategorie = 'VIDE'"))
    End Sub

    <Fact>
    Public Sub FirstServiceOfAnEmptyCategoryIsSaved()
        ' Moving the category position alone switches the service grid to that category, with no
        ' double-click needed.
        Ui.Part(Of BindingSource)(_Form, "dBind_Categorie").Position = 1
        Assert.Equal(0, Count("dGrid_Prestation"))
        Click("Btn_NewPrest")
        Type("txtCode", "V1")
        Type("txtLibelle", "Visite")
        ' The date picker sits inside the labeled control. ValidateChildren makes the form
        ' validate its controls after the value changes and before the add.
        Ui.Find(Of Control)(_Form, "DtPick_DtDebValidite").Controls.OfType(Of DateTimePicker).Single.Value = New Date(2025, 1, 1)
        _Form.ValidateChildren()
        ' The new service is added under the current category VIDE.
        Click("Btn_AjouterPrest")
        Assert.Equal(1, Count("dGrid_Prestation"))
        Assert.Equal(New Date(2025, 1, 1), Db.Scalar("SELECT DtDebValidite FROM dbo.FAC_PRESTATIONS WHERE CodePrestation = 'V1' AND CdCategorie = 'VIDE' AND CdOrganisme = 'CARAE'"))
    End Sub

    <Fact>
    Public Sub ServiceWithoutStartDateIsRefused()
        Click("Btn_NewPrest")
        Type("txtCode", "P3")
        Type("txtLibelle", "Conseil caprin")
        ' No start date was picked, so the add is refused and P3 is not saved.
        Click("Btn_AjouterPrest")
        Assert.Contains("date de début", GallaTor.UI.Core.UserMessage.LastMessage)
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_PRESTATIONS WHERE CodePrestation = 'P3'"))
    End Sub

    <Fact>
    Public Sub DiscountTypedAsAPercentageIsSavedAsARate()
        OpenRow("dGrid_Prestation", "dBind_Prestation", 1)
        ' The comma is the decimal separator here. A typed 12,5 percent is saved divided by 100,
        ' as 0.125.
        Type("txtTauxRemise", "12,5")
        Click("Btn_ModifierPrest")
        Assert.Equal(0.125D, CDec(Db.Scalar("SELECT TauxRemisePrelAuto FROM dbo.FAC_PRESTATIONS WHERE CodePrestation = 'P2'")))
    End Sub

    <Fact>
    Public Sub DeletedServiceLeavesListAndDatabase()
        OpenRow("dGrid_Prestation", "dBind_Prestation", 1)
        Click("Btn_SupprimerPrest")
        Assert.Equal(1, Count("dGrid_Prestation"))
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_PRESTATIONS WHERE CodePrestation = 'P2'"))
    End Sub

    <Fact>
    Public Sub OrderedServiceKeepsRateAndCannotBeDeleted()
        ' An order referencing P1 puts that service in use.
        Db.Execute("INSERT INTO dbo.FAC_CDE_COMMANDE (CdPrestation) SELECT IdPrestation FROM dbo.FAC_PRESTATIONS WHERE CodePrestation = 'P1'")
        OpenRow("dGrid_Prestation", "dBind_Prestation", 0)
        Assert.False(Ui.Find(Of Button)(_Form, "Btn_SupprimerPrest").Enabled)
        ' For an ordered service, the discount rate is locked along with deletion.
        Assert.False(Ui.Find(Of Control)(_Form, "txtTauxRemise").Controls.OfType(Of TextBoxBase).Single.Enabled)
    End Sub

End Class
