' Edits an AdhesionPrelAuto, the working object obtained from adh.Copy in Init, through the
' dBindAdhPrelAuto binding, and reports saves and cancels to listeners through the
' AdhesionPrelAutoUpdated event. Init must run before the form is used: it stores the object and
' context, fills the category and holder lists, binds, then refreshes the display and buttons. The
' _IsLoaded flag keeps the category combo from writing into the object while Init fills it. The
' Save and Cancel buttons are re-evaluated whenever the object's data state changes. Save can also
' end the other open authorisations passed to Init and store them together with the edited one.
Option Explicit On
Option Strict On

Imports GallaTor
Imports GallaTor.UI
Imports GallaTor.UI.Core
Imports GallaTor.UI.Specialized
Imports GallaTor.Winforms.KryptonToolkit.Forms
Imports GallaTor.Objets
Imports GallaTor.Objets.Core
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.CompteTiers
Imports Lordaren.Core.Entities
Imports GallaTor.Extensions
Imports Lordaren.InterServices.Objets

Namespace Forms.CompteTiers
''' <summary>
''' Fiche de modification d'une autorisation de prélèvement automatique.
''' </summary>
Public NotInheritable Class MajAdhPrelAuto

    Inherits BaseForm

    ''' <summary>
    ''' Starts as given to Init; Save switches it to Modification after a successful save, so later
    ''' checks use modification rights and later saves report Modification.
    ''' </summary>
    Private _Mode As ModeMajObjet
    Private _AdhPrelAuto As AdhesionPrelAuto
    Private _ColCatPrest As CategoriePrestationCollection
    Private _ColDetenteurs As TiersCollection
    Private _CurrentTiers As Tiers
    ''' <summary>
    ''' Nothing when the caller passed no collection or an empty one, so Save only asks about
    ''' closing other authorisations when there are some.
    ''' </summary>
    Private _ActiveAdhesionPrelAuto As AdhesionPrelAutoCollection
    ''' <summary>
    ''' Set only at the very end of Init; until then cmbCatPrest_ValueChanged ignores selection
    ''' changes raised while the list is being filled.
    ''' </summary>
    Private _IsLoaded As Boolean = False

#Region " Events "

    Public Event AdhesionPrelAutoUpdated As EventHandler(Of AdhesionPrelAutoUpdatedEventArgs)
    Private Sub OnAdhesionPrelAutoUpdated(e As AdhesionPrelAutoUpdatedEventArgs)
        RaiseEvent AdhesionPrelAutoUpdated(Me, e)
    End Sub

#End Region

#Region " Construction - Destruction "

    Public Sub New(services As IServiceProvider)
        MyBase.New(services)
        InitializeComponent()
    End Sub

#End Region

#Region " Initialisation "

    ''' <summary>
    ''' adh and currentTiers must not be Nothing or ArgumentNullException is thrown;
    ''' activeAdhesionPrelAuto may be Nothing. _AdhPrelAuto and _CurrentTiers are assigned before
    ''' LoadCombos because both loaders read them.
    ''' </summary>
    Public Sub Init(adh As AdhesionPrelAuto, currentTiers As Tiers, mode As ModeMajObjet, activeAdhesionPrelAuto As AdhesionPrelAutoCollection)
        ArgumentNullException.ThrowIfNull(adh, "adh")
        ArgumentNullException.ThrowIfNull(currentTiers, "currentTiers")

        ' Instanciation d'un objet AdhesionPrelAuto
        _AdhPrelAuto = adh.Copy
        _Mode = mode
        _CurrentTiers = currentTiers
        _ActiveAdhesionPrelAuto = If(activeAdhesionPrelAuto Is Nothing OrElse activeAdhesionPrelAuto.Count = 0, Nothing, activeAdhesionPrelAuto)


        ' Instanciations et initialisations
        _ColCatPrest = CategoriePrestationCollection.NewInstance
        _ColDetenteurs = TiersCollection.NewInstance

        ' Souscription aux événements pour le suivi de la table courante
        AddHandler _AdhPrelAuto.DataStateChanged, AddressOf _AdhPrelAuto_DataStateChanged

        ' Chargement des listes déroulantes
        LoadCombos()

        dBindAdhPrelAuto.DataSource = _AdhPrelAuto

        ' Mise à jour de l'affichage des éléments
        MajAffiche()

        ' Mise à jour des boutons
        MajButtons()

        _IsLoaded = True
    End Sub

#End Region

#Region " Gestion des boutons "

    Private Sub btnFermer_Click(sender As System.Object, e As System.EventArgs) Handles btnFermer.Click

        ' Yes saves, and a successful save closes the form itself. Cancel leaves the form open. Any
        ' other answer, None included, reverts the edits and closes.
        Select Case CheckSaveState()
            Case UserMessageResponse.Yes

                Save()
                Return

            Case UserMessageResponse.Cancel

                Return

            Case Else

                Reload()
        End Select

        Close()
    End Sub

    ''' <summary>
    ''' Reverts the edits, then raises Annulation with the reverted object; unlike btnFermer, the
    ''' form stays open.
    ''' </summary>
    Private Sub Btn_Annuler_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Annuler.Click
        CursorSetHourglass()

        Reload()

        OnAdhesionPrelAutoUpdated(New AdhesionPrelAutoUpdatedEventArgs(_AdhPrelAuto, ActionRealiseSurObjet.Annulation))

        CursorSetDefaut()
    End Sub

    Private Sub Btn_Enregistrer_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Enregistrer.Click
        CursorSetHourglass()

        Save()

        CursorSetDefaut()
    End Sub

#End Region

#Region " Events "

    ''' <summary>
    ''' Keeps the Save and Cancel buttons in step with IsDirty as the bound object changes.
    ''' </summary>
    Private Sub _AdhPrelAuto_DataStateChanged(sender As Object, e As DataStateChangedEventArgs)
        MajButtons()
    End Sub

    ''' <summary>
    ''' EndEdit commits the pending binding edit so the object's state, and thus the buttons, update
    ''' at once; skipped while the form is hidden, as during Init.
    ''' </summary>
    Private Sub cmbDetenteur_DetenteurChanged(sender As Object, e As EventArgs) Handles cmbDetenteur.DetenteurChanged
        If Not Visible Then Return

        dBindAdhPrelAuto.EndEdit()
    End Sub

    ''' <summary>
    ''' The category is assigned to the object directly from the selected item's model rather than
    ''' through the binding; EndEdit then commits, only once the form is visible.
    ''' </summary>
    Private Sub cmbCatPrest_ValueChanged(sender As System.Object, e As System.EventArgs) Handles cmbCatPrest.ValueChanged
        If Not _IsLoaded Then Return

        Dim categoriePrestation As CategoriePrestation = CType(cmbCatPrest.SelectedModel, CategoriePrestation)

        _AdhPrelAuto.CategoriePrestation = categoriePrestation

        If Not Visible Then Return

        dBindAdhPrelAuto.EndEdit()
    End Sub

#End Region

#Region " Affichage "

    Private Sub MajAffiche()
        If _AdhPrelAuto Is Nothing Then Return

        ' The warning shows only for an object that is not read-only but lacks modification
        ' rights; a read-only object shows no warning.
        Pan_AvertModifInterdite.Visible = Not _AdhPrelAuto.IsAllowedModification And Not _AdhPrelAuto.IsReadOnly
        If Not _AdhPrelAuto.IsAllowedModification And Not _AdhPrelAuto.IsReadOnly Then
            Lbl_Avertissement.Text = "ATTENTION : Cette autorisation de prélèvement automatique n'est pas modifiable car vous ne disposez pas de droits de type <{0}>.".ToFormatInvariant(_AdhPrelAuto.Organisme.LibelleCourt)
        End If

        BanniereTitre = If(_Mode = ModeMajObjet.Ajout, "Ajout d'une nouvelle autorisation de prélèvement automatique ", "Mise à jour de l'autorisation de prélèvement automatique n°{0}".ToFormatInvariant(_AdhPrelAuto.IdAdhesion))

        ' Ajout mode checks IsAllowedAjout, any other mode IsAllowedModification, and a read-only
        ' object disables both combo lists in either mode.
        Dim accesDisponible As Boolean
        If _Mode = ModeMajObjet.Ajout Then
            accesDisponible = _AdhPrelAuto.IsAllowedAjout And Not _AdhPrelAuto.IsReadOnly
        Else
            accesDisponible = _AdhPrelAuto.IsAllowedModification And Not _AdhPrelAuto.IsReadOnly
        End If

        cmbCatPrest.ListeEnabled = accesDisponible
        cmbDetenteur.ListeEnabled = accesDisponible
        If _Mode = ModeMajObjet.Ajout Then
            cmbCatPrest.Focus()
        Else
            DtPick_DtDebAut.Focus()
        End If

        ' Mise à jour des boutons
        MajButtons()
    End Sub

#End Region

#Region " Chargement des listes déroulantes "

    Private Sub LoadCombos()
        If _AdhPrelAuto Is Nothing Then Return

        ' Liste des catégories de prestations
        LoadCategories()

        ' Liste des détenteurs
        LoadDetenteurs()
    End Sub

    Private Sub LoadCategories()
        ' With no Organisme the list is empty; otherwise Load may still return Nothing, which the
        ' next check handles.
        _ColCatPrest = If(_AdhPrelAuto Is Nothing OrElse _AdhPrelAuto.Organisme Is Nothing, CategoriePrestationCollection.NewInstance, CategoriePrestationCollection.Load(_AdhPrelAuto.Organisme, True))

        ' Clearing the combo avoids leaving items from a previous load visible when no categories
        ' are returned.
        If _ColCatPrest Is Nothing Then
            _ColCatPrest = CategoriePrestationCollection.NewInstance
            cmbCatPrest.Clear()
            Return
        End If

        ' Each item is keyed by IdCategorie, shows LibelleCategorie and carries the category
        ' itself, which SelectedModel returns in cmbCatPrest_ValueChanged.
        Dim items As New StringComboItemCollection()
        For Each cat As CategoriePrestation In _ColCatPrest
            items.Add(cat.IdCategorie, cat.LibelleCategorie, cat)
        Next
        cmbCatPrest.Initialize(items)
    End Sub

    Private Sub LoadDetenteurs()
        If _CurrentTiers Is Nothing Then
            _ColDetenteurs = TiersCollection.NewInstance
            dBindTiers.DataSource = _ColDetenteurs
            Return
        End If

        ' For a campaign tiers, every tiers loaded for the same number is offered, most recent
        ' DateDebutActivite first; any other tiers offers only itself.
        If _CurrentTiers.NumeroTiers.TypeTiers = TypeTiersEnum.Campagne Then
            ' lire tous les tiers de la campagne

            Dim colTiers As TiersCollection = TiersCollection.LoadNumTiers(_CurrentTiers.NumeroTiers)
            Dim colOrdonnee = From ti As Tiers In colTiers
                              Order By ti.DateDebutActivite Descending
                              Select ti

            If Not colOrdonnee.Any Then
                _ColDetenteurs = TiersCollection.NewInstance
            Else
                _ColDetenteurs = TiersCollection.NewInstance(colOrdonnee)
            End If
        Else
            Dim col As TiersCollection = TiersCollection.NewInstance
            col.Add(_CurrentTiers)

            _ColDetenteurs = col
        End If

        dBindTiers.DataSource = _ColDetenteurs
        ' Ensures the holder list has a current item when it is not empty.
        If dBindTiers.Current Is Nothing Then
            dBindTiers.MoveFirst()
        End If
    End Sub

#End Region

#Region " Gestion des boutons enregistrer / annuler "

    ''' <summary>
    ''' Both buttons are enabled only when the object is dirty and the user holds the right for the
    ''' current mode; e.g. a dirty object in Modification mode with IsAllowedModification False
    ''' leaves both disabled.
    ''' </summary>
    Private Sub MajButtons()
        If _AdhPrelAuto Is Nothing Then
            Btn_Enregistrer.Enabled = False
            Btn_Annuler.Enabled = False
            Return
        End If

        Dim accesDisponible As Boolean
        If _Mode = ModeMajObjet.Ajout Then
            accesDisponible = _AdhPrelAuto.IsDirty And _AdhPrelAuto.IsAllowedAjout And Not _AdhPrelAuto.IsReadOnly
        Else
            accesDisponible = _AdhPrelAuto.IsDirty And _AdhPrelAuto.IsAllowedModification And Not _AdhPrelAuto.IsReadOnly
        End If

        Btn_Enregistrer.Enabled = accesDisponible
        Btn_Annuler.Enabled = accesDisponible
    End Sub

#End Region

#Region " Rechargement "

    ''' <summary>
    ''' Reloads only when the object differs from its stored state; property-change events are
    ''' suppressed during the reload, and ResetCurrentItem then refreshes the bound controls before
    ''' MajAffiche re-evaluates display and buttons.
    ''' </summary>
    Private Sub Reload()
        CursorSetHourglass()

        If _AdhPrelAuto IsNot Nothing AndAlso _AdhPrelAuto.DataState <> DataState.Unchanged Then
            _AdhPrelAuto.RaisePropertyChangeEvents = False
            _AdhPrelAuto.Reload()
            _AdhPrelAuto.RaisePropertyChangeEvents = True
        End If

        dBindAdhPrelAuto.ResetCurrentItem()
        MajAffiche()

        CursorSetDefaut()
    End Sub

#End Region

#Region " Enregistrement "

    ''' <summary>
    ''' The edited authorisation and any closed ones are saved together through a single
    ''' SaveToDatabase call on one collection.
    ''' </summary>
    Private Sub Save()
        If _AdhPrelAuto Is Nothing Then Return

        CursorSetHourglass()

        Dim col As AdhesionPrelAutoCollection = AdhesionPrelAutoCollection.NewInstance
        ' Si des autorisations sont actives, vérification si l'utilisateur veut clôturer les autres autorisations actives.

        If _ActiveAdhesionPrelAuto IsNot Nothing Then
            ' Only Yes closes the others; No and Cancel both go on to save just the edited
            ' authorisation.
            If UserMessage.MessageQuestion(MessageQuestionType.YesNoCancel, "Clôturer les autorisations actives ?", "Voulez-vous d'office clôturer les autres autorisations ouvertes pour cet organisme ?") = UserMessageResponse.Yes Then
                For Each adh In _ActiveAdhesionPrelAuto
                    Dim newAdh As AdhesionPrelAuto = adh.Copy()
                    ' Each closed copy ends the day before the new start, e.g. a start of 1 March
                    ' gives an end of 28 or 29 February.
                    newAdh.DateFinAutorisation = _AdhPrelAuto.DateDebutAutorisation.AddDays(-1)
                    col.Add(newAdh)
                Next
            End If
        End If

        col.Add(_AdhPrelAuto)

        ' On success the edited authorisation is recognised by ObjectId: it is reloaded, reported
        ' as Ajout or Modification by mode, and the mode becomes Modification; each closed one is
        ' reported as Modification, then the form closes. On failure nothing is raised and the
        ' form stays open.
        If col.SaveToDatabase Then
            For Each adhToSaved In col
                If adhToSaved.ObjectId = _AdhPrelAuto.ObjectId Then
                    Reload()
                    If _Mode = ModeMajObjet.Ajout Then
                        OnAdhesionPrelAutoUpdated(New AdhesionPrelAutoUpdatedEventArgs(adhToSaved, ActionRealiseSurObjet.Ajout))
                    Else
                        OnAdhesionPrelAutoUpdated(New AdhesionPrelAutoUpdatedEventArgs(adhToSaved, ActionRealiseSurObjet.Modification))
                    End If
                    _Mode = ModeMajObjet.Modification
                Else
                    OnAdhesionPrelAutoUpdated(New AdhesionPrelAutoUpdatedEventArgs(adhToSaved, ActionRealiseSurObjet.Modification))
                End If
            Next

            ' fermeture du formulaire
            Close()
        End If

        CursorSetDefaut()
    End Sub

#End Region

#Region " Vérification de l'état de sauvegarde "

    ''' <summary>
    ''' Asks only when the object is dirty and the user holds the right for the current mode, with
    ''' wording chosen by mode; otherwise it returns None, which btnFermer treats as revert and
    ''' close.
    ''' </summary>
    Private Function CheckSaveState() As UserMessageResponse
        If _AdhPrelAuto Is Nothing Then Return UserMessageResponse.None

        If _AdhPrelAuto.IsDirty Then
            If _Mode = ModeMajObjet.Ajout _
            AndAlso (_AdhPrelAuto.IsAllowedAjout _
            And Not _AdhPrelAuto.IsReadOnly) Then
                Return UserMessage.MessageQuestion(
                    MessageQuestionType.YesNoCancel,
                    "Valider la création ?",
                    "Cette autorisation de prélèvement est sur le point d'être créée. Voulez-vous enregistrer cette création avant de poursuivre ?")
            ElseIf Not _Mode = ModeMajObjet.Ajout _
            AndAlso (_AdhPrelAuto.IsAllowedModification _
            And Not _AdhPrelAuto.IsReadOnly) Then
                Return UserMessage.MessageQuestion(
                    MessageQuestionType.YesNoCancel,
                    "Valider les modifications ?",
                    "Cette autorisation de prélèvement a été modififiée. Voulez-vous enregistrer ces modifications avant de poursuivre ?")
            End If
        End If

        Return UserMessageResponse.None
    End Function


#End Region

End Class

End Namespace
