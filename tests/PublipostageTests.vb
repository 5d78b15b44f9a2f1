Imports GallaTor.Objets.References
Imports Lordaren.Facturation.Editions
Imports Xunit

''' <summary>The edition history the mail merges write: ranks of reminders, deletion of the last rank only, reprints.</summary>
Public Class PublipostageTests

    ''' <summary>
    ''' The receipt model shared by every test of the class, fetched after the reset so it comes
    ''' from freshly loaded reference data.
    ''' </summary>
    Private ReadOnly _Recu As FacturationModeleEdition

    Public Sub New()
        ' Db.Reset reruns schema.sql and reference.sql before each test, so rows saved by an
        ' earlier test never change the FAC_EDI_HISTO and FAC_EDI_SUIVI counts asserted below.
        Db.Reset()
        _Recu = FacturationModeleEdition.GetModele("CARAE", TypeDocumentEdition.Recu)
    End Sub

    ''' <summary>A first edition of invoice 7, saved with its first print.</summary>
    Private Function Imprimee() As EditHistoFact
        ' The edition of invoice 7 for 2024 is given its first print as a follow-up and saved
        ' together with it in one SaveToDatabase.
        Dim h = EditHistoFact.Nouvelle(_Recu, New Annee(2024), TypeLienEdition.Facture, 7, False)
        h.AjouterSuivi("HP", 1, False)
        Assert.True(h.SaveToDatabase())
        Return h
    End Function

    ''' <summary>
    ''' A reminder is built from an existing edition and given its own print before saving; after
    ''' Imprimee it takes rank 1 beside the original's rank 0.
    ''' </summary>
    Private Function Relancer(h As EditHistoFact) As EditHistoFact
        Dim r = h.NouvelleRelance(False)
        r.AjouterSuivi("HP", 1, False)
        Assert.True(r.SaveToDatabase())
        Return r
    End Function

    <Fact>
    Public Sub AReminderTakesTheNextRankAndOnlyTheLastRankCanBeRemindedOrDeleted()
        Dim h = Imprimee()
        Dim r = Relancer(h)

        ' Loading by link and document type returns the receipts of invoice 7 in rank order, while
        ' the same invoice has no DetailTitre editions.
        Dim vues = EditHistoViewFactCollection.Load(TypeLienEdition.Facture, 7, TypeDocumentEdition.Recu)
        Assert.Equal({0, 1}, vues.Select(Function(v) v.Rang))
        Assert.Equal("Relance 1", vues(1).LibelleRelance)
        ' Once rank 1 exists, rank 0 is no longer last, so it can be neither deleted nor reminded
        ' again; both rights pass to rank 1.
        Assert.False(vues(0).EstDernierRang)
        Assert.False(vues(0).IsAllowedSuppression)
        Assert.False(vues(0).IsAllowedAjout)
        Assert.True(vues(1).IsAllowedSuppression)
        Assert.True(vues(1).IsAllowedAjout)
        Assert.Empty(EditHistoViewFactCollection.Load(TypeLienEdition.Facture, 7, TypeDocumentEdition.DetailTitre))
    End Sub

    <Fact>
    Public Sub DeletingIsRefusedBeforeTheLastRankAndTheOriginalIsLastAgainOnceItsReminderIsGone()
        Dim h = Imprimee()
        Dim r = Relancer(h)

        Dim original = EditHistoViewFactCollection.Load(TypeLienEdition.Facture, 7)(0)
        ' Delete refuses rank 0 while its reminder exists, and the save that follows must leave
        ' both history rows in place.
        Assert.False(original.Delete())
        original.SaveToDatabase()
        Assert.Equal(2L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_EDI_HISTO"))

        Dim relance = EditHistoViewFactCollection.Load(TypeLienEdition.Facture, 7)(1)
        ' Deleting the last rank removes its history row and its follow-up row, leaving the
        ' original's one print, and rank 0 becomes deletable again.
        Assert.True(relance.Delete())
        Assert.True(relance.SaveToDatabase())
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_EDI_HISTO"))
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_EDI_SUIVI"))
        Assert.True(EditHistoFact.Load(h.Id).IsAllowedSuppression)
    End Sub

    <Fact>
    Public Sub AReprintIsAPrintOfTheSameEditionAndBecomesItsLastFollowUp()
        Dim h = Imprimee()
        Dim e = EditHistoFact.Load(h.Id)
        ' A reprint is a follow-up of the same edition, not a new history row, so FAC_EDI_HISTO
        ' stays at one row while Suivis grows to two.
        e.AjouterSuivi("Compta", 2, True)
        Assert.True(e.SaveToDatabase())

        Dim relue = EditHistoFact.Load(h.Id)
        Assert.Equal(2, relue.Suivis.Count)
        Assert.True(relue.DernierSuivi.EstReedition)
        Assert.Equal("Compta", relue.DernierSuivi.Imprimante)
        ' The user is not an argument of AjouterSuivi, yet the saved follow-up is expected to
        ' carry facturation.
        Assert.Equal("facturation", relue.DernierSuivi.UserEdition)
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM dbo.FAC_EDI_HISTO"))
    End Sub

End Class
