Imports GallaTor.Objets.Editions
Imports GallaTor.Objets.References
Imports GallaTor.UI.Core

Namespace Global.Lordaren.Facturation.Editions

    ''' <summary>
    ''' Le publipostage d'un modèle de la facturation : chaque document imprimé est noté dans l'historique des
    ''' éditions (dbo.FAC_EDI_HISTO) de l'objet qu'il concerne. Une classe de document donne les champs d'un
    ''' élément (ChampsDocument), le genre de l'objet édité (<see cref="TypeLien"/>), son identifiant
    ''' (<see cref="IdentifiantLien"/>) et comment le retrouver depuis une édition (ChargerElement).
    ''' </summary>
    Public MustInherit Class PublipostageFacturation(Of T)
        Inherits BasePublipostage(Of T)
        Implements IEditionRelance

        ''' <summary>Le genre des objets édités (<see cref="TypeLienEdition"/>).</summary>
        Protected MustOverride ReadOnly Property TypeLien As String

        ''' <summary>L'identifiant de l'objet édité pour <paramref name="element"/> (ExtLinkID).</summary>
        Protected MustOverride Function IdentifiantLien(element As T) As Integer

        Public Sub AjouterElementRelance(edition As BaseEditHisto) Implements IEditionRelance.AjouterElementRelance
            AjouterRelance(edition)
        End Sub

        ''' <summary>Note le document : une édition nouvelle, la réimpression d'une édition, ou une relance de rang suivant.</summary>
        Protected Overrides Sub EnregistrerHistorique(document As DocumentPublipostage(Of T))
            Dim histo As EditHistoFact
            Select Case document.Nature
                Case NatureEdition.Edition
                    histo = EditHistoFact.Nouvelle(DirectCast(Modele, FacturationModeleEdition), If(Annee, Annee.CurrentAnnee), TypeLien, IdentifiantLien(document.Element), document.EnMasse)
                Case NatureEdition.Relance
                    histo = EditHistoFact.Load(document.Edition.Id).NouvelleRelance(document.EnMasse)
                Case Else
                    histo = EditHistoFact.Load(document.Edition.Id)
            End Select
            histo.AjouterSuivi(document.Imprimante, document.NombreCopies, document.Nature = NatureEdition.Reedition)
            If Not histo.SaveToDatabase() Then
                SignalerStatut(FormIcons.CroixRouge, "L'édition n'a pu être notée dans l'historique : {0}", histo.LastError?.Message)
            End If
        End Sub

    End Class

End Namespace
