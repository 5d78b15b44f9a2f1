Option Strict On
Option Explicit On
Option Infer Off

Imports GallaTor.Data
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports GallaTor.TimeDateHelpers
Imports GallaTor.UI.Core
Imports GallaTor.UI.Specialized
Imports GallaTor.Winforms.KryptonToolkit.Forms
Imports Lordaren.Facturation.Objets
Imports Lordaren.InterServices.Objets
Imports Lordaren.Winforms.KryptonToolkit.Controls
Imports System.Collections.ObjectModel


Namespace Forms.Maintenance
Public NotInheritable Class FactRecalculStatut
    Inherits BaseForm

    ''' <summary>
    ''' Nothing and an empty collection both mean nothing to process.
    ''' </summary>
    Private _Factures As FactureCollection

    ''' <summary>
    ''' True while Btn_LanceTraitement_Click is processing the invoices.
    ''' </summary>
    Private _TraitementEnCours As Boolean


#Region "Initialisation"
    Public Sub New(ByVal services As IServiceProvider)
        MyBase.New(services)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

    End Sub
#End Region


#Region "Form.Load"
    ''' <summary>
    ''' LoadCombos runs ClearFactures, so the start button starts disabled.
    ''' </summary>
    Private Sub For_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        '-- Contrôle Année
        ctlAnnee.FillAnnees(2000, True)

        '-- Chargement des combos
        LoadCombos()
    End Sub
#End Region


#Region "Boutons"
    Private Sub Btn_Fermer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Fermer.Click
        Me.Close()
    End Sub


    Private Sub btnLoadFactures_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoadFactures.Click
        '-- Chargement des factures
        LoadFactures()

        '-- Comptage des éléments
        CompteElements()
    End Sub


    Private Sub Btn_LanceTraitement_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_LanceTraitement.Click

        '-- Contrôles de sécurités
        If _TraitementEnCours Then
            Return
        End If
        If (_Factures Is Nothing) OrElse (_Factures.Count = 0) Then
            ' This is a second guard; OnCompteElements already disables the button for Nothing or
            ' an empty collection.
            Return
        End If

        '-- Curseur sablier
        CursorSetHourglass()

        '-- Affichage du statut
        StatusSetInfo(FormIcons.Sablier, "Démarrage de la mise à jour des statuts ...")

        '-- Initialisation de la progressbar
        ProgressBarInitialize(_Factures.Count)

        '-- Traitement
        Dim i As Integer = 1
        _TraitementEnCours = True
        Try
            ' Each invoice is recalculated and then saved before the next one. An exception in either
            ' call ends the loop and skips the final message, and invoices already processed are not
            ' revisited.
            For Each objFacture As Facture In _Factures

                '-- Affichage du statut
                StatusSetInfo(FormIcons.Processing, "Mise à jour - Facture n°{0} ...", objFacture.IdFacture)

                '-- Avancement de la barre de progression
                ProgressBarSetValue(i)

                '-- Laisse l'application se dérouler (rafraichir l'interface, gérer les évènements, etc ... )
                System.Windows.Forms.Application.DoEvents()

                '-- Fenêtre fermée pendant le traitement
                If Me.IsDisposed OrElse Not Me.Visible Then
                    Return
                End If

                '-- Traitement
                objFacture.RecalculTotaux()


                '-- Sauvegarde
                objFacture.SaveToDatabase()

                '-- Incrémentation compteur
                i += 1
            Next
        Finally
            _TraitementEnCours = False
        End Try

        '-- Reset du statut
        ResetAllStatusInfo()

        '-- Affichage du message
        UserMessage.MessageInformation("Mise à jour terminée !", "La mise à jour du statut de ces factures s'est terminée correctement.")
    End Sub

#End Region


#Region "Compte des éléments"
    Protected Overrides Sub OnCompteElements(ByVal e As System.EventArgs)

        '-- Initialisation
        MyBase.OnCompteElements(e)

        '-- Affichage du statut
        If (_Factures Is Nothing) OrElse (_Factures.Count = 0) Then
            StatusSetInfo(FormIcons.Information, "Nb factures à traiter : {0}", 0)

            '-- On désactive le bouton
            Btn_LanceTraitement.Enabled = False

        Else
            StatusSetInfo(FormIcons.Information, "Nb factures à traiter : {0}", _Factures.Count)

            '-- On active le bouton
            Btn_LanceTraitement.Enabled = True
        End If

    End Sub
#End Region


#Region "Chargement des datas"
    Private Sub LoadCombos()

        '-- Organisme
        Dim objOrganisme As Organisme = ctl_Organisme.Organisme

        '-- Suppression des factures
        ClearFactures()

        '-- Sécurité - Aucun organisme
        If (objOrganisme Is Nothing) Then
            cmbTypePrestation.Clear()
            Exit Sub
        End If

        '-- Collection de type de prestation
        Dim collComboItems As New IntegerComboItemCollection
        For Each objPrestation As Prestation In PrestationCollection.Load(objOrganisme)
            collComboItems.Add(objPrestation.IdPrestation, objPrestation.LibellePrestation, objPrestation)
        Next
        cmbTypePrestation.Initialize(collComboItems)

    End Sub


    Private Sub ClearFactures()
        ' Any filter change discards loaded invoices, so the start button only acts on a fresh
        ' load.
        _Factures = FactureCollection.NewInstance()

        '-- Comptage des éléments
        CompteElements()
    End Sub

    '-- Recherche des factures
    Private Sub LoadFactures()

        '-- Suppression des factures
        _Factures = Nothing

        '-- Sécurité - Contrôles des filtres
        If (ctlAnnee.Annee Is Nothing) OrElse (radPrestation.Checked AndAlso cmbTypePrestation.SelectedModel Is Nothing) Then
            ' Leaves _Factures as Nothing. The click handler's CompteElements then shows 0 and
            ' disables the start button. A service type is needed only when "Prestation" is checked.
            Exit Sub
        End If

        '-- Paramètres
        Dim objPrestation As Prestation = CType(cmbTypePrestation.SelectedModel, Prestation)
        Dim objOrganisme As Organisme = ctl_Organisme.Organisme

        '-- Suppression de l'historique des actions
        ResetActions()

        '-- Chargement des factures
        If (ctlAnnee.Annee Is GallaTor.TimeDateHelpers.Annee.SpecialAllAnnees) Then
            If radPrestation.Checked Then
                _Factures = FactureCollection.Load(True, objPrestation, AddressOf HandleBaseFormEvents)
            Else
                ' The organisation-wide load ignores objPrestation.
                _Factures = FactureCollection.Load(True, objOrganisme, AddressOf HandleBaseFormEvents)
            End If
        Else
            If radPrestation.Checked Then
                _Factures = FactureCollection.Load(True, ctlAnnee.Annee.ToOldAnnee(), objPrestation, AddressOf HandleBaseFormEvents)
            Else
                _Factures = FactureCollection.Load(True, ctlAnnee.Annee.ToOldAnnee(), objOrganisme, AddressOf HandleBaseFormEvents)
            End If
        End If
    End Sub
#End Region


#Region "Gestion des évènements des datas"
    ''' <summary>
    ''' Reached through HandleBaseFormEvents, passed to FactureCollection.Load.
    ''' </summary>
    Protected Overrides Sub BeginExecQueryAction(ByVal e As GallaTor.Data.BeginExecQueryEventArgs)
        MyBase.BeginExecQueryAction(e)

        '-- Affichage du statut
        StatusSetInfo(FormIcons.Loupe, "Recherche des factures ...")
    End Sub

    Protected Overrides Sub BeginLoadDataAction(ByVal e As GallaTor.Data.BeginLoadDataEventArgs)
        MyBase.BeginLoadDataAction(e)

        '-- Affichage du statut
        StatusSetInfo(FormIcons.Import, "Chargement des factures ...")
    End Sub
#End Region


#Region "Evènements divers"
    Private Sub cmbTypePrestation_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTypePrestation.ValueChanged
        _Factures = FactureCollection.NewInstance()

        '-- Comptage des éléments
        CompteElements()
    End Sub


    Private Sub ctl_Organisme_OrganismeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctl_Organisme.OrganismeChanged
        '-- Rechargement des combos
        LoadCombos()
    End Sub


    Private Sub ctlAnnee_AnneeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlAnnee.AnneeChanged
        '-- Suppression des factures
        ClearFactures()
    End Sub


    Private Sub rad_CheckedChanged(sender As Object, e As EventArgs) Handles radPrestation.CheckedChanged, radTout.CheckedChanged
        '-- Combo
        cmbTypePrestation.ListeEnabled = radPrestation.Checked

        '-- Suppression des factures
        ClearFactures()
    End Sub
#End Region

End Class
End Namespace
