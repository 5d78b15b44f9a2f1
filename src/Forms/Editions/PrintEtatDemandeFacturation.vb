' Print form for one DemandeFacturation. Init sets up unique printing, checks and stores the
' demand and builds its label. InitializeEtat turns it into a ListeDemandeFacturation with the
' printer, copy count and cover-page flag.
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
Public NotInheritable Class PrintEtatDemandeFacturation
    Inherits BasePrintEtat

    Private _entity As DemandeFacturation

    Public Sub New(services As IServiceProvider)
        MyBase.new(services)
    End Sub

    Protected Overrides Function InitializeEtat() As BaseEtat
        Return New ListeDemandeFacturation(_entity, Imprimante, NombreCopies, UniquementPageGarde)
    End Function

    Public Sub Init(entity As DemandeFacturation, titreFenetre As String)
        InnerInit(titreFenetre, False, True, ModeTraitementEtat.UniqueImpression)
        ArgumentNullException.ThrowIfNull(entity, NameOf(entity))
        _entity = entity
        ' Unlike the bordereau forms, the label uses the demand's formatted number and its Annee
        ' rather than an order number and accounting year.
        LibelleEdition = entity.Organisme.LibelleCourt & " - DF n°" & entity.LibelleNumeroDemande & " - Année " & entity.Annee.Notation4Chiffres
    End Sub

    ''' <summary>
    ''' Shadows the base member with a read-only view of the same value. Inside this class,
    ''' InitializeEtat included, the name resolves to this property.
    ''' </summary>
    Public Overloads ReadOnly Property UniquementPageGarde As Boolean
        Get
            Return MyBase.UniquementPageGarde
        End Get
    End Property

End Class
End Namespace
