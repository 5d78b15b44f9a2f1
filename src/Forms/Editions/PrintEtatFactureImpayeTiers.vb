' Prints the list of unpaid invoices, either for one third party or with no third party. Either
' Init overload must run before the report is built. It sets up the base window with an
' "Organisme" combo, then stores the invoices, the third party and the list model, and sets the
' edition label. InitializeEtat later reads those fields, together with the organisation
' collection selected in the combo, the printer and the copy count, to build a
' ListeFactureImpayeTiers.
Imports GallaTor
Imports GallaTor.Extensions
Imports GallaTor.Objets.Editions
Imports Lordaren.Facturation.Editions.Etats
Imports Lordaren.Facturation.Objets
Imports GallaTor.UI.Specialized
Imports GallaTor.Winforms.KryptonToolkit.Forms
Imports InterServices = Lordaren.InterServices.Objets
Imports System.ComponentModel
Imports System
Imports Lordaren.Facturation.WinformsKryptonToolkit.Forms

Namespace Forms.Editions
<DesignerCategory("")>
Public NotInheritable Class PrintEtatFactureImpayeTiers : Inherits BasePrintEtat

    Private _Entity As FactureCollection
    Private _Tiers As InterServices.Objets.Tiers
    Private _Mode As ModeleListeFactureImpaye

    Public Sub New(services As IServiceProvider)
        MyBase.New(services)
    End Sub


#Region "Méthodes privées"

    Protected Overrides Function InitializeEtat() As BaseEtat
        Dim showTotaux As Boolean = True

        ' Totals are hidden only for the model that shows global totals with date detail; every
        ' other model passes True.
        If _Mode = ModeleListeFactureImpaye.TotauxGlobauxAvecDetailDesDates Then
            showTotaux = False
        End If
        ' The organisation collection is read from the combo when the report is built, so it
        ' reflects the user's selection at print time rather than at Init.
        Return New ListeFactureImpayeTiers(_Entity, _Tiers, GiveComboCurrentModel(Of InterServices.Objets.OrganismeCollection), _Mode, Imprimante, NombreCopies, showTotaux)
    End Function

#End Region

#Region "Méthodes Publiques"
    Public Overloads Sub Init(entity As VisuFactureCollection, ti As InterServices.Objets.Tiers, colOrganismes As StringComboItemCollection, titreFenetre As String, mode As ModeleListeFactureImpaye)

        MyBase.InnerInit(titreFenetre, False, False, ModeTraitementEtat.EditionEtat, colOrganismes, "Organisme")

        ArgumentNullException.ThrowIfNull(entity, NameOf(entity))

        ' The display collection is converted into a FactureCollection; this overload does not
        ' call RefreshTotaux itself.
        _Entity = entity.ToFactures(False)

        _Tiers = ti
        _Mode = mode

        ' With no third party the label is just "Liste des impayés"; otherwise the formatted
        ' third-party number is appended after " - ".
        If _Tiers Is Nothing Then
            LibelleEdition = "Liste des impayés"
        Else
            LibelleEdition = "Liste des impayés - {0}".ToFormatInvariant(_Tiers.FormattedNumeroTiers)
        End If
    End Sub


    Public Overloads Sub Init(entity As FactureCollection, ti As InterServices.Objets.Tiers, colOrganismes As StringComboItemCollection, titreFenetre As String, mode As ModeleListeFactureImpaye)

        MyBase.InnerInit(titreFenetre, False, False, ModeTraitementEtat.EditionEtat, colOrganismes, "Organisme")

        ArgumentNullException.ThrowIfNull(entity, NameOf(entity))

        _Entity = entity
        _Tiers = ti
        _Mode = mode
        ' Totals are recomputed on the caller's collection itself before the report reads them.
        _Entity.RefreshTotaux()

        If _Tiers Is Nothing Then
            LibelleEdition = "Liste des impayés"
        Else
            LibelleEdition = "Liste des impayés - {0}".ToFormatInvariant(_Tiers.FormattedNumeroTiers)
        End If
    End Sub


#End Region

End Class
End Namespace
