Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Compta
Imports Lordaren.InterServices.Objets
Imports Lordaren.Winforms.KryptonToolkit.Controls
Imports Xunit

''' <summary>The invoices of a prestation for CARAE, in 2021 (types F and P still billed by request then).</summary>
Public Module DonneesFacturation

    Public Sub Inserer()
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_PRESTATION (CdOrganisme, IdCategorie, LibelleCategorie) VALUES ('CARAE','IDE','Identification')")
        Db.Execute("INSERT INTO dbo.FAC_PRESTATIONS (IdPrestation, CdOrganisme, CdCategorie, CodePrestation, LibellePrestation, DtDebValidite) VALUES (1,'CARAE','IDE','BOUCLES','Boucles','01/01/2000'), (2,'CARAE','IDE','CONSEIL','Conseil','01/01/2000')")
        Db.Execute("INSERT INTO dbo.FAC_FACTURE (IdFacture, CdOrganisme, Annee, CdPrestation, TypeFacture, NumTiers, Destinataire1, NetHT, NetTva, NetTTC, ResteAPayer, DtCreation) VALUES " &
                   "(1,'CARAE','21',1,'F','00000001','EARL A',100,20,120,120,now()), (2,'CARAE','21',1,'F','00000002','GAEC B',50,10,60,60,now()), " &
                   "(3,'CARAE','21',2,'F','00000003','SCEA C',10,2,12,12,now()), (4,'CARAE','21',1,'P','00000004','EARL D',10,2,12,12,now()), " &
                   "(5,'CARAE','20',1,'F','00000005','EARL E',10,2,12,12,now()), (6,'GDS67','21',1,'F','00000006','EARL F',10,2,12,12,now())")
        Db.Execute("SELECT setval(pg_get_serial_sequence('dbo.fac_facture', 'idfacture'), 6)")
    End Sub

End Module

''' <summary>FactAFacturer: the invoices waiting for a billing request, and the request made of the chosen ones.</summary>
Public Class FactAFacturerTests
    Implements IDisposable

    Private ReadOnly _Form As Form

    Public Sub New()
        Db.Reset()
        DonneesFacturation.Inserer()
        _Form = Ui.Open("FactAFacturer")
        Ui.Find(Of AnneeSelector)(_Form, "ctlAnnee").Annee = 2021
        Ui.Find(Of OrganismeSelector)(_Form, "ctlOrganisme").Organisme = Organisme.GetOrganisme("CARAE")
        Ui.Find(Of LabeledComboBox)(_Form, "cmbTypeFacture").SelectedValue = "F"
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Form.Dispose()
    End Sub

    Private ReadOnly Property Grid As DataGridView
        Get
            Return Ui.Find(Of DataGridView)(_Form, "dGridPrestations")
        End Get
    End Property

    Private Sub Commande(name As String, ligne As Integer)
        Ui.Part(Of BindingSource)(_Form, "dBindPrestNbToFact").Position = ligne
        Dim cmd = _Form.GetType.GetField("_" & name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(_Form)
        DirectCast(cmd, Krypton.Toolkit.KryptonCommand).PerformExecute()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub PendingInvoicesAreListedByPrestation()
        Assert.Equal(2, Grid.Rows.Count)
        Assert.Equal("Boucles", Grid.Rows(0).Cells("Col_Libelle").Value)
        Assert.Equal(2, Grid.Rows(0).Cells("Col_NbFactures").Value)
        Assert.True(Ui.Find(Of Control)(_Form, "pan_WarningOldElements").Visible)
        Assert.Contains("1 élément(s) à facturer sur des années antérieures à 2021", Ui.Find(Of Control)(_Form, "lbl_WarnOldElements").Text)
    End Sub

    <Fact>
    Public Sub SelectAllThenNoneCountsTheChosenInvoices()
        Commande("comSelectAll", 0)
        Assert.Equal(2D, Ui.Find(Of LabeledDecimalTextBox)(_Form, "txtFacturesSelected").Value)
        Assert.True(Ui.Find(Of Button)(_Form, "Btn_CreerDemandeFact").Enabled)
        Commande("comSelectNone", 0)
        Assert.Equal(0D, Ui.Find(Of LabeledDecimalTextBox)(_Form, "txtFacturesSelected").Value)
        Assert.False(Ui.Find(Of Button)(_Form, "Btn_CreerDemandeFact").Enabled)
    End Sub

    <Fact>
    Public Sub InvoicesChosenInTheDetailAreCounted()
        Ui.WhenDialogShows(Of DetailLot)(
            Sub(d)
                Ui.Find(Of LabeledDecimalTextBox)(d, "txtNbFactMaxToSelect").Value = 1
                Dim tous = Ui.Find(Of MultiSelect)(d, "ctlMultiSelect").Controls.OfType(Of LinkLabel).Last
                Ui.Raise(tous, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(tous.Links(0)))
                d.Close()
            End Sub)
        Commande("comSelect", 0)
        Assert.Equal(1D, Ui.Find(Of LabeledDecimalTextBox)(_Form, "txtFacturesSelected").Value)
    End Sub

    <Fact>
    Public Sub OlderPendingInvoicesAreShown()
        Dim lignes As Integer = -1
        Ui.WhenDialogShows(Of DetailOldAFacturer)(
            Sub(d)
                lignes = Ui.Find(Of DataGridView)(d, "dGridPrestations").Rows.Count
                d.Close()
            End Sub)
        Ui.Find(Of Button)(_Form, "btn_DetailOldElements").PerformClick()
        Assert.Equal(1, lignes)
    End Sub

    <Fact>
    Public Sub DirectDebitFollowsTheTiersMandate()
        Db.Execute("INSERT INTO dbo.FAC_ADH_PREL_AUTO (CdOrganisme, NumTiers, DtDebutAutorisation) VALUES ('CARAE','00000002','01/01/2020')")
        Commande("comMettrePrelevement", 0)
        Assert.Equal("P", Db.Scalar("SELECT TypeFacture FROM dbo.FAC_FACTURE WHERE IdFacture = 2"))
        Assert.Equal("F", Db.Scalar("SELECT TypeFacture FROM dbo.FAC_FACTURE WHERE IdFacture = 1"))
        Assert.Contains("modifié le type pour 1 factures", GallaTor.UI.Core.UserMessage.LastMessage)
        Assert.Equal(1, Grid.Rows(0).Cells("Col_NbFactures").Value)
    End Sub

    <Fact>
    Public Sub RequestIsCreatedWithTheChosenInvoicesAndNumbered()
        Commande("comSelectAll", 0)
        Ui.WhenDialogShows(Of CreerDemFact)(
            Sub(d)
                Ui.Type(d, Ui.Find(Of Control)(d, "Txt_LibelleObjet"), "Boucles 2021")
                Ui.Find(Of Button)(d, "Btn_Creer").PerformClick()
            End Sub)
        Ui.Find(Of Button)(_Form, "Btn_CreerDemandeFact").PerformClick()
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_DEMANDE_FACTURATION WHERE CdOrganisme = 'CARAE' AND NumeroOrdre = 1 AND TypeFacture = 'F' AND NbFactures = 2 AND TotalTTC = 180 AND LibelleObjet = 'Boucles 2021'"))
        Assert.Equal(2L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_FACTURE f JOIN dbo.FAC_DEMANDE_FACTURATION d ON d.IdDemFact = f.CdDemandeFact"))
        Assert.Contains("Elle regroupe 2 factures", GallaTor.UI.Core.UserMessage.LastMessage)
        Assert.Equal(1, Grid.Rows.Count)
    End Sub

End Class
