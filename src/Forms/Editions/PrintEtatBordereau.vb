' Print form for a single Bordereau. Init sets up the base form for unique printing, stores the
' entity and composes the edition label. InitializeEtat later builds a BordereauEtat from that
' entity, the printer, the copy count and the cover-page flag, so Init must run first.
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
Public NotInheritable Class PrintEtatBordereau
    Inherits BasePrintEtat

    Private _Entity As Bordereau

    Public Sub New(services As IServiceProvider)
        MyBase.New(services)
    End Sub

    Protected Overrides Function InitializeEtat() As BaseEtat
        Return New BordereauEtat(_Entity, Imprimante, NombreCopies, String.Empty, UniquementPageGarde)
    End Function

    Public Sub Init(entity As Bordereau, titreFenetre As String)
        InnerInit(titreFenetre, False, True, ModeTraitementEtat.UniqueImpression)
        ArgumentNullException.ThrowIfNull(entity, NameOf(entity))
        _Entity = entity
        ' The label joins the organisation's short name, the order number and the accounting year,
        ' so entity.Organisme must be set or this line throws.
        LibelleEdition = entity.Organisme.LibelleCourt & " - Bordereau n°" & entity.NumeroOrdre.ToNumberFixedString(3) & " - Année " & entity.AnneeComptable.Notation4Chiffres
    End Sub

End Class
End Namespace
