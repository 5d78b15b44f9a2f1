' Prints a batch of payments. Init sets up the window without a combo, stores the batch and builds
' the label. InitializeEtat then passes the stored batch to ListeLotPaiements with the printer and
' the copy count.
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
Public NotInheritable Class PrintEtatLotPaiements : Inherits BasePrintEtat

    Private _Entity As LotPaiements

    Public Sub New(services As IServiceProvider)
        MyBase.New(services)
    End Sub


#Region "Méthodes privées"

    Protected Overrides Function InitializeEtat() As BaseEtat
        Return New ListeLotPaiements(_Entity, Imprimante, NombreCopies)
    End Function

#End Region

#Region "Méthodes Publiques"

    Public Overloads Sub Init(entity As LotPaiements, titreFenetre As String)
        MyBase.InnerInit(titreFenetre, False, False, ModeTraitementEtat.EditionEtat)

        ArgumentNullException.ThrowIfNull(entity, NameOf(entity))
        _Entity = entity

        ' Organisme and Annee are dereferenced without checks, so the batch must have both set
        ' before Init is called.
        LibelleEdition = entity.Organisme.LibelleCourt & " - Lot n°" & entity.LibelleNumeroLot & " - Année " & entity.Annee.Notation4Chiffres
    End Sub


#End Region


End Class
End Namespace
