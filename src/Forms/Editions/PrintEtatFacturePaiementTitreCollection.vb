' Prints a list of invoices with their titles from a FacturePaiementMuseCollection. Init sets up
' the window with a "Tri de la liste" combo and stores the collection. InitializeEtat reads the
' sort order chosen in that combo at build time and passes it to the report along with the printer
' and the copy count.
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
Public NotInheritable Class PrintEtatFacturePaiementTitreCollection : Inherits BasePrintEtat

    Private _Entity As FacturePaiementMuseCollection

    Public Sub New(services As IServiceProvider)
        MyBase.New(services)
    End Sub


#Region "Méthodes privées"

    Protected Overrides Function InitializeEtat() As BaseEtat
        Return New ListeFacturesTitres(_Entity, Imprimante, NombreCopies, GiveComboCurrentModel(Of TriListe))
    End Function

#End Region

#Region "Méthodes Publiques"

    Public Overloads Sub Init(entity As FacturePaiementMuseCollection, titreFenetre As String, comboElements As StringComboItemCollection)

        MyBase.InnerInit(titreFenetre, False, False, ModeTraitementEtat.EditionEtat, comboElements, "Tri de la liste")

        ArgumentNullException.ThrowIfNull(entity, NameOf(entity))

        _Entity = entity

        ' An empty collection gets a generic label. Otherwise only the first item's organisation
        ' short label and four-digit year appear in the header, for example "<short label> - Liste
        ' de factures avec titres - Année <year>".
        If _Entity.Count = 0 Then
            LibelleEdition = "Liste de factures avec titres"
        Else
            LibelleEdition = _Entity(0).Organisme.LibelleCourt & " - Liste de factures avec titres - Année " & _Entity(0).Annee.Notation4Chiffres
        End If

    End Sub


#End Region


End Class
End Namespace
