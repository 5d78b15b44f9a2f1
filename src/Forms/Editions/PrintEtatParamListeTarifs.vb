' Prints the price list as of a date, filtered by the category chosen in the "Catégorie" combo.
' Init copies the entity's date into the window's DateTarifs and then marks the form initialised.
' From then on, each validated date is written back to the entity and the label is refreshed.
' InitializeEtat builds ListeTarifs from the entity, the printer, the copy count and the current
' category.
Imports GallaTor
Imports GallaTor.Extensions
Imports GallaTor.Objets.Editions
Imports GallaTor.UI.Specialized
Imports GallaTor.Winforms.KryptonToolkit.Forms
Imports Lordaren.Facturation.Editions.Etats
Imports Lordaren.Facturation.Objets
Imports System.ComponentModel
Imports System
Imports Lordaren.Facturation.WinformsKryptonToolkit.Forms

Namespace Forms.Editions
<DesignerCategory("")>
Public NotInheritable Class PrintEtatParamListeTarifs : Inherits BasePrintEtat

    Private _Entity As ParamListeTarifs
    ''' <summary>
    ''' Stays False until Init has stored the entity, so OnDateValidated never dereferences a
    ''' Nothing _Entity.
    ''' </summary>
    Private _Initialized As Boolean


    Public Sub New(services As IServiceProvider)
        MyBase.New(services)
    End Sub


#Region "Méthodes privées"

    Protected Overrides Function InitializeEtat() As BaseEtat
        Return New ListeTarifs(_Entity, Imprimante, NombreCopies, GiveComboCurrentModel(Of CategorieArticle))
    End Function

#End Region


#Region "Méthodes Publiques"

    Public Shadows Sub Init(entity As ParamListeTarifs, titreFenetre As String, comboList As StringComboItemCollection)

        MyBase.InnerInit(titreFenetre, True, False, ModeTraitementEtat.EditionEtat, comboList, "Catégorie")

        ArgumentNullException.ThrowIfNull(entity, NameOf(entity))

        _Entity = entity
        DateTarifs = entity.Date.ToDateTime
        ' Set only after DateTarifs is assigned, so any validation raised by that assignment does
        ' nothing.
        _Initialized = True

        MajLibelle()
    End Sub

    Protected Overrides Sub OnDateValidated(e As EventArgs)
        If _Initialized Then
            ' The window's DateTime is reduced to a DateOnly, dropping the time part, and stored
            ' on the caller's entity, which the next InitializeEtat then uses.
            _Entity.Date = DateOnly.FromDateTime(DateTarifs)
            MajLibelle()
        End If

    End Sub

#End Region

#Region "Méthodes privées"
    Private Sub MajLibelle()
        ' The date part comes from DateOnly.ToShortDateString, which follows the current culture,
        ' even though the surrounding format is invariant.
        LibelleEdition = "{0} - Tarifs au {1}".ToFormatInvariant(_Entity.Organisme.LibelleCourt, _Entity.Date.ToShortDateString)
    End Sub

#End Region

End Class
End Namespace
