Imports Lordaren.Facturation.Objets
Imports Xunit

''' <summary>The state of an invoice in a tiers' account, and what its stored status says of it.</summary>
Public Class EtatFactureTests

    Public Sub New()
        ' Loads the account fixture whose invoices 101 to 108 are used by id below.
        CompteTiers.Charger()
    End Sub

    Private Shared Function Etat(idFacture As Integer) As EtatFacture
        Return VisuFacture.Load(idFacture).Etat
    End Function

    <Fact>
    Public Sub TheStateFollowsBillingPaymentAndCancellation()
        ' Fixture invoices 101 to 104 cover the four states, one each.
        Assert.Equal(EtatFacture.Impaye, Etat(101))
        Assert.Equal(EtatFacture.Paye, Etat(102))
        Assert.Equal(EtatFacture.Attente, Etat(103))
        Assert.Equal(EtatFacture.Annule, Etat(104))
    End Sub

    <Fact>
    Public Sub AStoredStatusTheAmountsContradictIsToRecalculateAndAnUnknownOneIsUnknown()
        ' 'EF' stored on paid invoice 102 disagrees with its amounts, which gives ACalculer; a
        ' code the enum doesn't know, 'ZZ', gives Inconnu.
        Db.Execute("UPDATE dbo.FAC_FACTURE SET Statut = 'EF' WHERE IdFacture = 102")
        Db.Execute("UPDATE dbo.FAC_FACTURE SET Statut = 'ZZ' WHERE IdFacture = 101")
        Assert.Equal(EtatFacture.ACalculer, Etat(102))
        Assert.Equal(EtatFacture.Inconnu, Etat(101))
    End Sub

    <Fact>
    Public Sub AnInvoicePaidBeyondItsTotalCannotBeSettled()
        ' Paying 60 leaves a remainder of -10, and that negative remainder gives Impossible.
        Db.Execute("UPDATE dbo.FAC_FACTURE SET TotalPaye = 60, ResteAPayer = -10 WHERE IdFacture = 102")
        Assert.Equal(EtatFacture.Impossible, Etat(102))
    End Sub

    <Fact>
    Public Sub ARowTheListDoesNotHoldCannotBeUpdated()
        ' Invoice 108 is not in tiers "1"'s list, so updating it as a modification throws.
        Dim liste = VisuFactureCollection.Load(Global.Lordaren.InterServices.Objets.Tiers.GetTiers("1"))
        Dim autre = VisuFacture.Load(108)
        Assert.Throws(Of GallaTor.Objets.Core.UpdateEntityCollectionException(Of Facture))(
            Sub() liste.UpdateElement(autre, GallaTor.Objets.Core.ActionRealiseSurObjet.Modification))
        ' Adding it as a creation works instead, which takes the list from 6 to 7 rows.
        liste.UpdateElement(autre, GallaTor.Objets.Core.ActionRealiseSurObjet.Creation)
        Assert.Equal(7, liste.Count)
    End Sub

    <Fact>
    Public Sub OnlyOctagriInvoicesStillToBillAreComparedWithTheirCompany()
        ' Once 108 is cancelled, only invoice 103 remains to be paired with its company.
        Db.Execute("UPDATE dbo.FAC_FACTURE SET Annule = -1 WHERE IdFacture = 108")
        Dim paires = FactureEntrepriseOctagriDictionary.Load()
        Assert.Equal({103}, paires.Keys.Select(Function(f) f.IdFacture))
        Assert.Equal("E123", paires.Values.Single.CodeEntrepriseCA67)
    End Sub

End Class
