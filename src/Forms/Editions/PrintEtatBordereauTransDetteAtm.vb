' Print form for a BordereauTransDetteAtm, set up for unique printing with no extra combo. Init
' checks and stores the entity and composes the label. InitializeEtat then builds a
' BordereauTransDetteAtmEtat from that entity, the printer, the copy count and the cover-page
' flag.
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
Public NotInheritable Class PrintEtatBordereauTransDetteAtm
    Inherits BasePrintEtat

    Private _entity As BordereauTransDetteAtm

    Public Sub New(services As IServiceProvider)
        MyBase.New(services)
    End Sub

    Protected Overrides Function InitializeEtat() As BaseEtat
        Return New BordereauTransDetteAtmEtat(_entity, Imprimante, NombreCopies, UniquementPageGarde)
    End Function

    Public Sub Init(entity As BordereauTransDetteAtm, titreFenetre As String)
        InnerInit(titreFenetre, False, True, ModeTraitementEtat.UniqueImpression)
        ' InitializeEtat reads _entity, so a successful Init must come before printing.
        ArgumentNullException.ThrowIfNull(entity, NameOf(entity))
        _entity = entity
        LibelleEdition = entity.Organisme.LibelleCourt & " - Bordereau transfert C.V.O à l'A.T.M n°" & entity.NumeroOrdre.ToNumberFixedString(3) & " - Année " & entity.AnneeComptable.Notation4Chiffres
    End Sub

End Class
End Namespace
