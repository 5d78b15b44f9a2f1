Imports GallaTor.Objets.Editions
Imports GallaTor.Objets.References
Imports Lordaren.Facturation.Editions

Namespace Global.Lordaren.Facturation.Objets.ModeleCommande

    ''' <summary>Un bon de commande qui imprime ses documents : reçu, lettre d'anomalie chèque, bon de commande fabricant.</summary>
    Public Interface ICommandePublipostage

        ''' <summary>Le publipostage chargé par le dernier LoadPublipostage… (Nothing si l'organisme n'a pas le modèle).</summary>
        ReadOnly Property Publipostage As IBasePublipostage
        Sub LoadPublipostageRecu(facture As Facture)
        Sub LoadPublipostageRenvoiCheque(facture As Facture)
        Sub LoadPublipostageBonFabricant(commande As Commande)
        Sub AjouterElement(element As Object)
        Sub Print()
        Sub Reedition(edition As BaseEditHisto)
        Sub ResetPublipostage()

    End Interface

    ''' <summary>Le bon de commande du catalogue, avec ses documents, imprimés par les modèles d'édition de son organisme.</summary>
    Public Class PublipostageBonCommande
        Inherits BonCommande
        Implements ICommandePublipostage

        Friend Sub New(prestation As Prestation, annee As Annee)
            MyBase.New(prestation, annee)
        End Sub

        Public ReadOnly Property Publipostage As IBasePublipostage Implements ICommandePublipostage.Publipostage

        ''' <summary>Le publipostage du modèle de ce type de document de l'organisme, pour l'année du bon.</summary>
        Private Sub Charger(typeDocument As String)
            _Publipostage = FacturationModeleEdition.GetModele(Prestation.CodeOrganisme, typeDocument)?.ClassType.CreateInstance(Annee)
        End Sub

        Public Sub LoadPublipostageRecu(facture As Facture) Implements ICommandePublipostage.LoadPublipostageRecu
            Charger(TypeDocumentEdition.Recu)
        End Sub

        Public Sub LoadPublipostageRenvoiCheque(facture As Facture) Implements ICommandePublipostage.LoadPublipostageRenvoiCheque
            Charger(TypeDocumentEdition.LettreAnomalieCheque)
        End Sub

        Public Sub LoadPublipostageBonFabricant(commande As Commande) Implements ICommandePublipostage.LoadPublipostageBonFabricant
            Charger(TypeDocumentEdition.BonFabricant)
        End Sub

        Public Sub AjouterElement(element As Object) Implements ICommandePublipostage.AjouterElement
            _Publipostage?.AjouterElement(element)
        End Sub

        Public Sub Print() Implements ICommandePublipostage.Print
            _Publipostage?.Print()
        End Sub

        Public Sub Reedition(edition As BaseEditHisto) Implements ICommandePublipostage.Reedition
            _Publipostage?.Reedition(edition)
        End Sub

        ''' <summary>Vide le publipostage et l'oublie : le prochain LoadPublipostage… en charge un autre.</summary>
        Public Sub ResetPublipostage() Implements ICommandePublipostage.ResetPublipostage
            _Publipostage?.ResetPublipostage()
            _Publipostage = Nothing
        End Sub

    End Class

End Namespace
