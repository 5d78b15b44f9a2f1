' Prints a batch of orders. Unlike the combo-driven editions, the sort order here is fixed by the
' caller in Init and stored with the batch. InitializeEtat hands both to ListeLotCommandes
' together with the printer and the copy count.
Imports GallaTor
Imports GallaTor.Objets.Editions
Imports Lordaren.Facturation.Editions.Etats
Imports Lordaren.Facturation.Objets
Imports GallaTor.UI.Specialized
Imports GallaTor.Winforms.KryptonToolkit.Forms
Imports System.ComponentModel
Imports System
Imports Lordaren.Facturation.WinformsKryptonToolkit.Forms

Namespace Forms.Editions
<DesignerCategory("")>
Public NotInheritable Class PrintEtatLotCommandes : Inherits BasePrintEtat

    Private _Entity As LotCde
    Private _TriListe As TriListe

    Public Sub New(services As IServiceProvider)
        MyBase.New(services)
    End Sub


#Region "Méthodes privées"

    Protected Overrides Function InitializeEtat() As BaseEtat
        Return New ListeLotCommandes(_Entity, Imprimante, NombreCopies, _TriListe)
    End Function

#End Region

#Region "Méthodes Publiques"

    Public Overloads Sub Init(entity As LotCde, titreFenetre As String, tri As TriListe)

        MyBase.InnerInit(titreFenetre, False, False, ModeTraitementEtat.EditionEtat)

        ArgumentNullException.ThrowIfNull(entity, NameOf(entity))

        _Entity = entity
        _TriListe = tri

        ' An IdLotCommande of -1 is labelled as orders in progress ("Commandes en cours") and
        ' carries no lot number. Any other id shows the lot number. The campaign year is written
        ' with four digits in both cases.
        If entity.IdLotCommande = -1 Then
            LibelleEdition = entity.Organisme.LibelleCourt & " - Commandes en cours - Campagne " & entity.Annee.Notation4Chiffres
        Else
            LibelleEdition = entity.Organisme.LibelleCourt & " - Lot n°" & entity.LibelleNumeroLot & " - Campagne " & entity.Annee.Notation4Chiffres
        End If
    End Sub


#End Region


End Class
End Namespace
