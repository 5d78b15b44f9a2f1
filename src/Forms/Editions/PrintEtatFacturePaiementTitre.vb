' Print form for a list of invoices with their titres: Init stores the invoice collection and sets
' the edition label, and InitializeEtat later builds a ListeFacturesTitres report from that
' collection, the chosen printer, the copy count and the selected sort order.
Option Explicit On
Option Infer Off
Option Strict On

Imports Lordaren.Facturation.Editions.Etats
Imports Lordaren.Facturation.Objets
Imports GallaTor.Winforms.KryptonToolkit.Forms
Imports System.ComponentModel

Namespace Forms.Editions

    <DesignerCategory("")>
    Public NotInheritable Class PrintEtatFacturePaiementTitre
        Inherits BasePrintEtat

        ''' <summary>
        ''' Assigned only in Init and read by InitializeEtat, so Init has to run before the report
        ''' is built.
        ''' </summary>
        Private _entity As FacturePaiementMuseCollection

        Public Sub New(ByVal services As System.IServiceProvider)

            MyBase.New(services)

        End Sub

        Protected Overrides Function InitializeEtat() As GallaTor.Objets.Editions.BaseEtat
            ' The sort order comes from the combo's current selection, read as a TriListe.
            Return New ListeFacturesTitres(Services, _entity, Imprimante, NombreCopies, GiveComboCurrentModel(Of TriListe)())
        End Function

        Public Overloads Sub Init(ByVal entity As FacturePaiementMuseCollection, ByVal titreFenetre As String, ByVal comboElements As GallaTor.UI.Specialized.StringComboItemCollection)

            MyBase.InnerInit(titreFenetre, False, False, _
                             GallaTor.Objets.Editions.ModeTraitementEtat.MTETInitialisationParametres, _
                             comboElements, "Tri de la liste")

            ArgumentNullException.ThrowIfNull(entity, NameOf(entity))

            _entity = entity

            ' With no invoices there is no organisation or year to show, so a generic label is
            ' used; otherwise both are read from the first invoice alone.
            If _entity.Count = 0 Then
                LibelleEdition = "Liste de factures avec titres"
            Else
                LibelleEdition = _entity(0).Organisme.LibelleCourt & " - Liste de factures avec titres - Année " & _entity(0).Annee.Notation4Chiffres
            End If

        End Sub

    End Class

End Namespace
