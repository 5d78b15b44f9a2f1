Imports GallaTor.Objets.Editions
Imports GallaTor.Objets.References
Imports Lordaren.Facturation.Editions
Imports Lordaren.Facturation.Objets

Namespace Global.Lordaren.Facturation.UIWorkers

    ''' <summary>Ce qu'un écran demande pour imprimer les documents d'une facture (lettre d'anomalie chèque, détail du titre).</summary>
    Public Interface IEditionFactureUIWorker

        ''' <summary>Le publipostage chargé par le dernier Load… (Nothing si l'organisme n'a pas le modèle).</summary>
        ReadOnly Property Publipostage As IBasePublipostage
        Sub LoadPublipostageLettreAnomalie(facture As Facture, annee As Annee)
        Sub LoadPublipostageDetailTitre(facture As Facture, annee As Annee)
        Sub AjouterElement(facture As Facture)
        Sub Print()
        Sub ResetPublipostage()

    End Interface

    ''' <summary>Charge le publipostage du modèle d'édition de l'organisme de la facture et l'imprime.</summary>
    Public Class EditionFactureUIWorker
        Implements IEditionFactureUIWorker

        Public ReadOnly Property Publipostage As IBasePublipostage Implements IEditionFactureUIWorker.Publipostage

        Private Sub Charger(facture As Facture, annee As Annee, typeDocument As String)
            _Publipostage = FacturationModeleEdition.GetModele(facture.CodeOrganisme, typeDocument)?.ClassType.CreateInstance(annee)
        End Sub

        Public Sub LoadPublipostageLettreAnomalie(facture As Facture, annee As Annee) Implements IEditionFactureUIWorker.LoadPublipostageLettreAnomalie
            Charger(facture, annee, TypeDocumentEdition.LettreAnomalieCheque)
        End Sub

        Public Sub LoadPublipostageDetailTitre(facture As Facture, annee As Annee) Implements IEditionFactureUIWorker.LoadPublipostageDetailTitre
            Charger(facture, annee, TypeDocumentEdition.DetailTitre)
        End Sub

        Public Sub AjouterElement(facture As Facture) Implements IEditionFactureUIWorker.AjouterElement
            _Publipostage.AjouterElement(facture)
        End Sub

        Public Sub Print() Implements IEditionFactureUIWorker.Print
            _Publipostage.Print()
        End Sub

        Public Sub ResetPublipostage() Implements IEditionFactureUIWorker.ResetPublipostage
            _Publipostage?.ResetPublipostage()
            _Publipostage = Nothing
        End Sub

    End Class

End Namespace
