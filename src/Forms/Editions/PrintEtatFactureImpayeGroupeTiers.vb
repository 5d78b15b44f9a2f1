' Print form for a list of unpaid invoices grouped by tiers. Init offers an organisation combo
' under the caption "Organisme" and stores the collection and listing mode, with a fixed label.
' InitializeEtat derives the department flag from the mode and builds a ListeFactureImpayeTiers
' from the collection, the selected organisation, the mode, the printer and the copy count.
Imports GallaTor.Winforms.KryptonToolkit.Forms
Imports Lordaren.Facturation.Editions.Etats
Imports GallaTor.Extensions
Imports Lordaren.Facturation.Objets
Imports GallaTor.Objets.Editions
Imports GallaTor.UI.Specialized
Imports System.ComponentModel
Imports Microsoft.Extensions.DependencyInjection

Namespace Forms.Editions
<DesignerCategory("")>
Public NotInheritable Class PrintEtatFactureImpayeGroupeTiers
    Inherits BasePrintEtat

    Private _entity As SuiviImpayeCollection
    Private _Mode As ModeleListeFactureImpaye

    Public Sub New(services As IServiceProvider)
        MyBase.new(services)
    End Sub

    Protected Overrides Function InitializeEtat() As BaseEtat
        ' Department listing is on for every mode except Facture.
        Dim listeDepartement As Boolean = True
        If _Mode = ModeleListeFactureImpaye.Facture Then
            listeDepartement = False
        End If
        ' The organisation picked in the combo at print time is passed as the OrganismeCollection
        ' model.
        Return New ListeFactureImpayeTiers(_entity, GiveComboCurrentModel(Of InterServices.Objets.OrganismeCollection), _Mode, Imprimante, NombreCopies, listeDepartement)
    End Function

    Public Sub Init(entity As SuiviImpayeCollection, colOrganismes As StringComboItemCollection, titreFenetre As String, mode As ModeleListeFactureImpaye)
        InnerInit(titreFenetre, False, False, ModeTraitementEtat.Aucun, colOrganismes, "Organisme")
        ' Unlike the single-entity forms, there is no null check here, and the collection reaches
        ' the report as given.
        _entity = entity
        _Mode = mode
        LibelleEdition = "Liste des impayés"
    End Sub


End Class
End Namespace
