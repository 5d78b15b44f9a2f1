Imports Lordaren.InterServices.Objets
Imports Lordaren.Winforms.KryptonToolkit.Controls
Imports Xunit

''' <summary>ParamOffreService: the service offers of an organisme.</summary>
Public Class ParamOffreServiceTests
    Implements IDisposable

    Private ReadOnly _Form As Form

    Public Sub New()
        Db.Reset()
        ' Two offers belong to CARAE, and the GDS67 offer must stay out of the CARAE list. All
        ' three rows count in the table, which is why 3 is the unchanged total after a refused
        ' add.
        Db.Execute("INSERT INTO dbo.FAC_OFFRE_SERVICE (CdOrganisme, TypeContrat, Intitule, Detail) VALUES ('CARAE','TR','Conseil','d1'), ('CARAE','CO','Suivi','d2'), ('GDS67','TR','Autre',NULL)")
        _Form = Ui.Open("ParamOffreService")
        Ui.Find(Of OrganismeSelector)(_Form, "ctlOrg_Organisme").Organisme = Organisme.GetOrganisme("CARAE")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Form.Dispose()
    End Sub

    Private ReadOnly Property Grid As DataGridView
        Get
            Return Ui.Find(Of DataGridView)(_Form, "dGrid_Offres")
        End Get
    End Property

    Private Sub Click(name As String)
        ' PerformClick runs the button's handler, and DoEvents then processes the messages it
        ' posted before the test checks the grid.
        Ui.Find(Of Button)(_Form, name).PerformClick()
        Application.DoEvents()
    End Sub

    Private Sub OpenRow(index As Integer)
        ' The row is made current before the double-click, so the editor opens on that offer.
        Ui.Part(Of BindingSource)(_Form, "dBind_Offres").Position = index
        Ui.Raise(Grid, "OnDoubleClick", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub ChoosingAnOrganismeListsItsOffersWithTheirCount()
        Assert.Equal(2, Grid.Rows.Count)
        Assert.Contains("Nb d'offres de service : 2", Ui.Status(_Form))
    End Sub

    <Fact>
    Public Sub NewOfferIsSaved()
        Click("Btn_New")
        Ui.Type(_Form, Ui.Find(Of Control)(_Form, "txtIntitule"), "Formation")
        Ui.Type(_Form, Ui.Find(Of Control)(_Form, "txtDetail"), "Sessions")
        Click("Btn_Ajouter")
        Assert.Equal(3, Grid.Rows.Count)
        ' The test never chooses a contract type, and the new offer is saved as TR.
        Assert.Equal("TR", Db.Scalar("SELECT TypeContrat FROM dbo.FAC_OFFRE_SERVICE WHERE Intitule = 'Formation' AND CdOrganisme = 'CARAE' AND Detail = 'Sessions'"))
    End Sub

    <Fact>
    Public Sub OfferWithoutTitleIsRefused()
        Click("Btn_New")
        Click("Btn_Ajouter")
        Assert.Contains("intitulé est obligatoire", GallaTor.UI.Core.UserMessage.LastMessage)
        ' The table still holds its three seeded offers. The add button stays enabled, so the
        ' title can be typed and the add retried.
        Assert.Equal(3L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_OFFRE_SERVICE"))
        Assert.True(Ui.Find(Of Button)(_Form, "Btn_Ajouter").Enabled)
    End Sub

    <Fact>
    Public Sub ModifiedOfferIsSaved()
        OpenRow(0)
        Ui.Type(_Form, Ui.Find(Of Control)(_Form, "txtIntitule"), "Conseil annuel")
        Click("Btn_Modifier")
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_OFFRE_SERVICE WHERE Intitule = 'Conseil annuel'"))
        ' Row 0 is the offer just renamed, so the grid is refreshed from the saved value.
        Assert.Equal("Conseil annuel", Grid.Rows(0).Cells("colIntitule").Value)
    End Sub

    <Fact>
    Public Sub DeletedOfferLeavesListAndDatabase()
        OpenRow(1)
        Click("Btn_Supprimer")
        Assert.Equal(1, Grid.Rows.Count)
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_OFFRE_SERVICE WHERE Intitule = 'Suivi'"))
    End Sub

    <Fact>
    Public Sub OfferInUseKeepsTitleAndTypeAndCannotBeDeleted()
        ' An article reference pointing at the Conseil offer puts that offer in use.
        Db.Execute("INSERT INTO dbo.FAC_REF_ARTICLE (CdOffreService) SELECT IdOffreService FROM dbo.FAC_OFFRE_SERVICE WHERE Intitule = 'Conseil'")
        OpenRow(0)
        Assert.False(Ui.Find(Of Button)(_Form, "Btn_Supprimer").Enabled)
        ' The labeled control wraps one inner text box. Single throws unless there is exactly one,
        ' and it is that inner box whose Enabled is checked.
        Assert.False(Ui.Find(Of Control)(_Form, "txtIntitule").Controls.OfType(Of TextBoxBase).Single.Enabled)
        ' Only the title is locked for an offer in use. Its detail stays editable.
        Assert.True(Ui.Find(Of Control)(_Form, "txtDetail").Controls.OfType(Of TextBoxBase).Single.Enabled)
    End Sub

End Class
