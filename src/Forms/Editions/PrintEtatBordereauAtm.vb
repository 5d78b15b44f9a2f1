' Print form for a BordereauAtm that adds a model choice to the unique-print setup. Init fills the
' base combo with the given elements under the caption "Modèle", stores the entity and sets the
' label. InitializeEtat builds a BordereauAtmEtat from the entity, printer, copy count, selected
' model and cover-page flag.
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
Public NotInheritable Class PrintEtatBordereauAtm
    Inherits BasePrintEtat

    Private _entity As BordereauAtm

    Public Sub New(services As IServiceProvider)
        MyBase.New(services)
    End Sub

    Protected Overrides Function InitializeEtat() As BaseEtat
        ' The model is read from the combo when the report is built, so the choice the user made
        ' last before printing is used.
        Return New BordereauAtmEtat(_entity, Imprimante, NombreCopies, GiveComboCurrentModel(Of ModeleBordereauAtm), UniquementPageGarde)
    End Function

    Public Sub Init(entity As BordereauAtm, titreFenetre As String, comboElements As StringComboItemCollection)
        InnerInit(titreFenetre, False, True, ModeTraitementEtat.UniqueImpression, comboElements, "Modèle")
        ArgumentNullException.ThrowIfNull(entity, NameOf(entity))
        _entity = entity
        LibelleEdition = entity.Organisme.LibelleCourt & " - Bordereau reversement A.T.M n°" & entity.NumeroOrdre.ToNumberFixedString(3) & " - Année " & entity.AnneeComptable.Notation4Chiffres
    End Sub

End Class
End Namespace
