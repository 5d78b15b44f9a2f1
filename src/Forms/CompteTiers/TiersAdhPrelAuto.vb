' Lets the user pick a tiers and an organisme, then view, create, change, delete and print that
' tiers' automatic debit authorizations (AdhesionPrelAuto). A found search loads the tiers'
' authorizations into _ColAdhPrelAuto, which is sorted and bound through dBindListeAdhPrelAuto to
' the grid; a new or failed search empties it. Buttons open modal detail or group dialogs whose
' AdhesionPrelAutoUpdated event patches the in-memory list, while group dialogs also force a full
' reload afterwards. MajButtons recomputes which buttons are usable from the tiers, organisme and
' current row, and MajStatutPrelevement shows one of three labels for full, partial or no
' authorization today. Printing runs through the injected worker, which loads its Publipostage
' document, prints, then is reset.
Imports GallaTor.Objets.Core
Imports GallaTor.UI.Core
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.UIWorkers
Imports Lordaren.Interservices.Objets
Namespace Forms.CompteTiers
Public NotInheritable Class TiersAdhPrelAuto

    ''' <summary>
    ''' List shown in the grid. It is Nothing until Form_Load, replaced on each load, emptied by
    ''' ResetListe, and patched in place by deletion and by the dialogs' update event.
    ''' </summary>
    Private _ColAdhPrelAuto As AdhesionPrelAutoCollection
    ''' <summary>
    ''' Supplies the print documents and the template checks that enable the two print buttons; its
    ''' Publipostage is loaded per print and cleared afterwards.
    ''' </summary>
    Private ReadOnly _UIWorker As IAdhesionPrelevementAutomatiqueUIWorker

    Public Sub New(services as IServiceProvider, uiWorker As IAdhesionPrelevementAutomatiqueUIWorker)
        MyBase.New(services)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        _UIWorker = uiWorker
    End Sub

    ''' <summary>
    ''' Binds an empty typed list before any tiers is chosen, then sets the buttons from whatever
    ''' tiers and organisme the controls hold.
    ''' </summary>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        ResetListe()
        MajButtons()
    End Sub

    Private Sub Btn_Fermer_Click(sender As Object, e As EventArgs) Handles Btn_Fermer.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Needs both a tiers and an organisme. The new authorization starts today in the organisme's
    ''' all-services category, and the True flag makes AfficherDetail pass the tiers' other active
    ''' authorizations for that organisme to the dialog.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        If CtlTiers_Tiers.Tiers IsNot Nothing AndAlso ctlOrganisme.Organisme IsNot Nothing Then
            Dim adh As New AdhesionPrelAuto(ctlOrganisme.Organisme) With {
                .NumeroTiers = CtlTiers_Tiers.NumeroTiers,
                .DateDebutAutorisation = GallaTor.TimeDateHelpers.DateOnlyHelper.Now,
                .CategoriePrestation = CategoriePrestation.GetCategorieToutesPrestations(ctlOrganisme.Organisme)
            }

            AfficherDetail(adh, ModeMajObjet.Creation, True)
        End If
    End Sub
    ''' <summary>
    ''' AfficherGroupe silently does nothing when the organisme or tiers is missing.
    ''' </summary>
    Private Sub btnNewGroupe_Click(sender As Object, e As EventArgs) Handles btnNewGroupe.Click
        AfficherGroupe(ctlOrganisme.Organisme, CtlTiers_Tiers.Tiers, AdhPrelGroupMode.Creation)
    End Sub
    ''' <summary>
    ''' The current row serves as the model; like the other group buttons, the list is reloaded from
    ''' the database once the dialog closes.
    ''' </summary>
    Private Sub btnNewGroupeFromModele_Click(sender As Object, e As EventArgs) Handles btnNewGroupeFromModele.Click
        Dim adh As AdhesionPrelAuto = TryCast(dBindListeAdhPrelAuto.Current, AdhesionPrelAuto)
        If adh IsNot Nothing Then
            AfficherGroupe(adh, AdhPrelGroupMode.CreationSurModele)
        End If
    End Sub

    Private Sub btnModifGroupe_Click(sender As Object, e As EventArgs) Handles btnModifGroupe.Click
        Dim adh As AdhesionPrelAuto = TryCast(dBindListeAdhPrelAuto.Current, AdhesionPrelAuto)
        If adh IsNot Nothing Then
            AfficherGroupe(adh, AdhPrelGroupMode.ModificationGroupe)
        End If
    End Sub

    Private Sub btnClotureGroupe_Click(sender As Object, e As EventArgs) Handles btnClotureGroupe.Click
        Dim adh As AdhesionPrelAuto = TryCast(dBindListeAdhPrelAuto.Current, AdhesionPrelAuto)
        If adh IsNot Nothing Then
            AfficherGroupe(adh, AdhPrelGroupMode.ClotureGroupe)
        End If
    End Sub

    Private Sub btnModifier_Click(sender As Object, e As EventArgs) Handles btnModifier.Click
        Dim adh As AdhesionPrelAuto = TryCast(dBindListeAdhPrelAuto.Current, AdhesionPrelAuto)
        If adh IsNot Nothing Then
            AfficherDetail(adh, ModeMajObjet.MiseAJour, False)
        End If
    End Sub
    ''' <summary>
    ''' The index is found first so the row leaves the list only after the save succeeds. Delete()
    ''' must leave the object in the Deleted state, otherwise nothing else happens; if the save
    ''' fails the row stays but the warning and button refresh still run. A row absent from the
    ''' collection (index -1) is ignored.
    ''' </summary>
    Private Sub btnSupprimer_Click(sender As Object, e As EventArgs) Handles btnSupprimer.Click
        Dim adh As AdhesionPrelAuto = TryCast(dBindListeAdhPrelAuto.Current, AdhesionPrelAuto)
        If adh IsNot Nothing Then
            Dim index As Integer = _ColAdhPrelAuto.FindObjectIndexByGuid(adh.ObjectId)
            If index <> -1 Then
                adh.Delete()
                If adh.DataState = DataState.Deleted Then
                    If adh.SaveToDatabase() Then
                        _ColAdhPrelAuto.RemoveAt(index)
                        CompteElements()
                    End If
                    AvertissementOctagri()
                    MajButtons()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads the document for the current year and the selected organisme; a Nothing Publipostage
    ''' means no template exists. Form events are connected only around the print, and the Finally
    ''' block always disconnects them and resets the worker, so a failing print leaves neither
    ''' attached.
    ''' </summary>
    Private Sub btnPrintAdhesionPrelAuto_Click(sender As Object, e As EventArgs) Handles btnPrintAdhesionPrelAuto.Click
        If CtlTiers_Tiers.Tiers IsNot Nothing AndAlso ctlOrganisme.Organisme IsNot Nothing Then
            Dim ti As Interservices.Objets.Tiers = CtlTiers_Tiers.Tiers
            Dim orga As Organisme = ctlOrganisme.Organisme
            _UIWorker.LoadPublipostageAdhesionPrelAuto(ti, GallaTor.Objets.References.Annee.CurrentAnnee, orga)
            If _UIWorker.Publipostage Is Nothing Then
                GallaTor.UI.Core.UserMessage.MessageWarning("Document non défini !",
                                                   "Aucun modèle de document d'adhésion au prélèvement automatique n'est disponible pour l'organisme sélectionné.")
            Else
                Me.ConnectBaseFormEvents(_UIWorker.Publipostage)
                Try
                    _UIWorker.AjouterElement(ti)
                    _UIWorker.Print()
                Finally
                    Me.DisconnectBaseFormEvents(_UIWorker.Publipostage)
                    _UIWorker.ResetPublipostage()
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same connect, print, disconnect and reset pattern as the adhesion print, but the document is
    ''' chosen from the authorization's own organisme rather than the selector.
    ''' </summary>
    Private Sub btnPrintAvenantPrelAuto_Click(sender As Object, e As EventArgs) Handles btnPrintAvenantPrelAuto.Click
        Dim adh As AdhesionPrelAuto = TryCast(dBindListeAdhPrelAuto.Current, AdhesionPrelAuto)
        If adh IsNot Nothing Then
            _UIWorker.LoadPublipostageAvenantPrelAuto(adh, GallaTor.Objets.References.Annee.CurrentAnnee, adh.Organisme)
            If _UIWorker.Publipostage Is Nothing Then
                GallaTor.UI.Core.UserMessage.MessageWarning("Document non défini !",
                                                   "Aucun modèle de d'avenant à l'adhésion au prélèvement automatique n'est disponible pour l'organisme sélectionné.")
            Else
                Me.ConnectBaseFormEvents(_UIWorker.Publipostage)
                Try
                    _UIWorker.AjouterElement(adh)
                    _UIWorker.Print()
                Finally
                    Me.DisconnectBaseFormEvents(_UIWorker.Publipostage)
                    _UIWorker.ResetPublipostage()
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs only when the current authorization is not already in the all-services category and its
    ''' organisme has one, matching the condition that enables the button. The new authorization
    ''' copies the tiers number and bank details and starts today.
    ''' </summary>
    Private Sub btnPasserToutesOptions_Click(sender As Object, e As EventArgs) Handles btnPasserToutesOptions.Click
        Dim adh As AdhesionPrelAuto = TryCast(dBindListeAdhPrelAuto.Current, AdhesionPrelAuto)

        If adh IsNot Nothing AndAlso Not CategoriePrestation.IsToutesPrestations(adh.CategoriePrestation) AndAlso CategoriePrestation.CategorieToutesPrestationsExists(adh.Organisme) Then
            Dim new_adh As New AdhesionPrelAuto() With {
                .NumeroTiers = adh.NumeroTiers,
                .CategoriePrestation = CategoriePrestation.GetCategorieToutesPrestations(adh.Organisme),
                .CodeBanque = adh.CodeBanque,
                .CodeGuichet = adh.CodeGuichet,
                .NumCompte = adh.NumCompte,
                .CleRib = adh.CleRib,
                .NomBanque = adh.NomBanque,
                .Iban = adh.Iban,
                .Bic = adh.Bic,
                .DateDebutAutorisation = GallaTor.TimeDateHelpers.DateOnlyHelper.Now
            }
            AfficherDetail(new_adh, ModeMajObjet.Creation, True)
        End If
    End Sub

    ''' <summary>
    ''' Every accepted update first shows the reminder warning. Creation adds the object only if its
    ''' ObjectId is not listed yet, Mise_A_Jour replaces it only if it is; a mismatch in either case
    ''' exits before the selection is cleared and the count refreshed. Any other action skips both
    ''' branches and just clears selection and recounts.
    ''' </summary>
    Private Sub MajForm_AdhPrelAutoUpdated(sender As Object, e As AdhesionPrelAutoUpdatedEventArgs)
        If _ColAdhPrelAuto IsNot Nothing AndAlso e.CurrentAdhesionPrelAuto IsNot Nothing Then
            AvertissementOctagri()

            Dim index As Integer = _ColAdhPrelAuto.FindObjectIndexByGuid(e.CurrentAdhesionPrelAuto.ObjectId)

            If e.Action = ActionRealiseSurObjet.Creation Then
                If index = -1 Then
                    _ColAdhPrelAuto.Add(e.CurrentAdhesionPrelAuto)
                Else
                    Exit Sub
                End If
            ElseIf e.Action = ActionRealiseSurObjet.Mise_A_Jour Then
                If index <> -1 Then
                    _ColAdhPrelAuto(index) = e.CurrentAdhesionPrelAuto
                Else
                    Exit Sub
                End If
            End If

            _ColAdhPrelAuto.SelectNone()
            CompteElements()
        End If
    End Sub

    ''' <summary>
    ''' A Nullable Date compared with Now gives Nothing when the parameter is missing, and the next
    ''' line turns that into False explicitly. So the warning appears only when the date parameter
    ''' is set and already past, for example a parameter set to last month shows the message with
    ''' that date in short format, and an absent parameter shows nothing.
    ''' </summary>
    Private Shared Sub AvertissementOctagri()
        Dim dateInit As Date? = RefParamDivers.GetDateParam("DT_INIT_PREL_OCTAGRI")
        Dim bCurrentUseOctagri As Boolean? = dateInit < Date.Now
        bCurrentUseOctagri = If(dateInit.HasValue, bCurrentUseOctagri, False)
        If bCurrentUseOctagri.GetValueOrDefault Then
            UserMessage.MessageWarning("Pensez à mettre également OCTAGRI à jour !",
                                           "Compte-tenu de la mise à jour que vous venez de réaliser pour ce tiers, veuillez-vous assurer de mettre également à jour l'indicateur de prélèvement automatique dans la fiche 'Entreprise' de ce tiers au niveau d'OCTAGRI. En effet, depuis le {0} et l'initialisation des prélèvements dans OCTAGRI, il est impératif de garder les données de prélèvement automatique en cohérence entre Gest'IPG et OCTAGRI.",
                                           dateInit.Value.ToShortDateString)
        End If
    End Sub

    ''' <summary>
    ''' Shows 0 for a Nothing or empty list, otherwise the row count. Each call also recomputes the
    ''' status labels, so every CompteElements refreshes them.
    ''' </summary>
    Protected Overrides Sub OnCompteElements(e As EventArgs)
        MyBase.OnCompteElements(e)

        If _ColAdhPrelAuto Is Nothing OrElse _ColAdhPrelAuto.Count = 0 Then
            StatusSetInfo(FormIcons.Information, "Nb d'autorisations : {0}", 0)
        Else
            StatusSetInfo(FormIcons.Information, "Nb d'autorisations : {0}", _ColAdhPrelAuto.Count)
        End If
        MajStatutPrelevement()
    End Sub

    ''' <summary>
    ''' The handler is attached only while the modal dialog is open and removed before disposal. The
    ''' list is then reloaded from the database whatever the dialog did, so it matches the saved
    ''' state even when the dialog's events are not handled.
    ''' </summary>
    Private Sub AfficherGroupe(adh As AdhesionPrelAuto, ByVal mode As AdhPrelGroupMode)
        If adh IsNot Nothing Then
            Using frm As New SaisieMasseAdhPrelAuto(Me.Services)
                AddHandler frm.AdhesionPrelAutoUpdated, AddressOf MajForm_AdhPrelAutoUpdated
                frm.Init(adh, mode)
                frm.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.CenterScreen)
                RemoveHandler frm.AdhesionPrelAutoUpdated, AddressOf MajForm_AdhPrelAutoUpdated
            End Using
            LoadAutorisations()
        End If
    End Sub
    ''' <summary>
    ''' Overload used for group creation from scratch; both the organisme and the tiers are
    ''' required.
    ''' </summary>
    Private Sub AfficherGroupe(orga As Interservices.Objets.Organisme, ti As Interservices.Objets.Tiers, ByVal mode As AdhPrelGroupMode)
        If orga IsNot Nothing AndAlso ti IsNot Nothing Then
            Using frm As New SaisieMasseAdhPrelAuto(Me.Services)
                AddHandler frm.AdhesionPrelAutoUpdated, AddressOf MajForm_AdhPrelAutoUpdated
                frm.Init(orga, ti, mode)
                frm.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.CenterScreen)
                RemoveHandler frm.AdhesionPrelAutoUpdated, AddressOf MajForm_AdhPrelAutoUpdated
            End Using
            LoadAutorisations()
        End If
    End Sub
    ''' <summary>
    ''' Requires a tiers. With the flag set, the dialog receives a new collection of the listed
    ''' authorizations that are active, belong to the same organisme and are not adh itself by
    ''' ObjectId; otherwise it gets Nothing. The non-short-circuit And evaluates all three tests for
    ''' each item. There is no reload afterwards, so the list relies on the update event handler.
    ''' </summary>
    Private Sub AfficherDetail(adh As AdhesionPrelAuto, ByVal mode As ModeMajObjet, ByVal bCloseOtherAutorisation As Boolean)
        If adh IsNot Nothing AndAlso CtlTiers_Tiers.Tiers IsNot Nothing Then
            Dim ColAutorisations As AdhesionPrelAutoCollection = Nothing
            If bCloseOtherAutorisation Then
                ColAutorisations = AdhesionPrelAutoCollection.NewInstance(_ColAdhPrelAuto.Where(Of AdhesionPrelAuto)(
                    Function(aut As AdhesionPrelAuto) aut.EstActif And
                                              aut.ObjectId <> adh.ObjectId And
                                              aut.Organisme = adh.Organisme))
            End If
            Using frm As New MajAdhPrelAuto(Me.Services)
                AddHandler frm.AdhesionPrelAutoUpdated, AddressOf MajForm_AdhPrelAutoUpdated
                frm.Init(adh, CtlTiers_Tiers.Tiers, mode, ColAutorisations)
                frm.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.CenterScreen)
                RemoveHandler frm.AdhesionPrelAutoUpdated, AddressOf MajForm_AdhPrelAutoUpdated
            End Using
            MajButtons()
        End If
    End Sub
    ''' <summary>
    ''' Binding the type rather than a list keeps the grid columns while showing no rows. The count
    ''' in the status bar is not refreshed here.
    ''' </summary>
    Private Sub ResetListe()
        dBindListeAdhPrelAuto.DataSource = GetType(AdhesionPrelAuto)
        _ColAdhPrelAuto = AdhesionPrelAutoCollection.NewInstance
        MajStatutPrelevement()
    End Sub

    ''' <summary>
    ''' Creation needs both a tiers and an organisme, and adhesion printing also needs the worker to
    ''' report a template for that organisme. Both sides of the And are evaluated.
    ''' </summary>
    Private Sub MajButtons()
        If CtlTiers_Tiers.Tiers IsNot Nothing And ctlOrganisme.Organisme IsNot Nothing Then
            btnNew.Enabled = True
            btnNewGroupe.Enabled = True

            btnPrintAdhesionPrelAuto.Enabled = _UIWorker.HasAdhesionPrelAuto(ctlOrganisme.Organisme)
        Else
            btnNew.Enabled = False
            btnNewGroupe.Enabled = False
            btnPrintAdhesionPrelAuto.Enabled = False
        End If

        ' Row buttons need a current row; the avenant print also depends on the row's organisme
        ' having a template, and the all-services switch mirrors the test in
        ' btnPasserToutesOptions_Click.
        Dim adh As AdhesionPrelAuto = TryCast(dBindListeAdhPrelAuto.Current, AdhesionPrelAuto)
        If adh Is Nothing Then
            btnModifier.Enabled = False
            btnSupprimer.Enabled = False
            btnModifGroupe.Enabled = False
            btnNewGroupeFromModele.Enabled = False
            btnClotureGroupe.Enabled = False
            btnPrintAvenantPrelAuto.Enabled = False
            btnPasserToutesOptions.Enabled = False
        Else
            btnModifier.Enabled = True
            btnSupprimer.Enabled = True
            btnModifGroupe.Enabled = True
            btnNewGroupeFromModele.Enabled = True
            btnClotureGroupe.Enabled = True
            btnPrintAvenantPrelAuto.Enabled = _UIWorker.HasAvenantPrelAuto(adh.Organisme)
            btnPasserToutesOptions.Enabled = CategoriePrestation.CategorieToutesPrestationsExists(adh.Organisme) AndAlso Not CategoriePrestation.IsToutesPrestations(adh.CategoriePrestation)
        End If
    End Sub

    ''' <summary>
    ''' Without a tiers the list is reset. A Nothing result from Load is treated as an empty list.
    ''' Rows are sorted newest start date first, then latest end date, then organisme code and
    ''' category code, so of two rows starting the same day the one ending later comes first.
    ''' </summary>
    Private Sub LoadAutorisations()
        If CtlTiers_Tiers.Tiers Is Nothing Then
            ResetListe()
        Else
            Dim col_base As AdhesionPrelAutoCollection = AdhesionPrelAutoCollection.Load(CtlTiers_Tiers.Tiers)
            If col_base Is Nothing Then
                col_base = AdhesionPrelAutoCollection.NewInstance()
            End If
            Dim colTemp As IOrderedEnumerable(Of AdhesionPrelAuto) = col_base.Select(
                Function(adh As AdhesionPrelAuto) adh) _
                    .OrderByDescending(Function(adh As AdhesionPrelAuto) adh.DateDebutAutorisation) _
                    .ThenByDescending(Function(adh As AdhesionPrelAuto) adh.DateFinAutorisation) _
                    .ThenBy(Function(adh As AdhesionPrelAuto) adh.CodeOrganisme) _
                    .ThenBy(Function(adh As AdhesionPrelAuto) adh.CodeCategoriePrestation)
            ' The sorted sequence is copied into a real collection because the field,
            ' FindObjectIndexByGuid and RemoveAt need one, not an ordered enumerable.
            Dim col As AdhesionPrelAutoCollection = AdhesionPrelAutoCollection.NewInstance
            col.Fill(True, False, colTemp)

            _ColAdhPrelAuto = col
            dBindListeAdhPrelAuto.DataSource = _ColAdhPrelAuto

            MajButtons()
            MajStatutPrelevement()
            ' CompteElements also recomputes the status labels, so they are computed twice per
            ' load.
            CompteElements()
        End If
    End Sub

    ''' <summary>
    ''' Hides all three labels unless both a tiers and an organisme are chosen. It first counts, for
    ''' today, the tiers' authorizations in the organisme's all-services category; any count shows
    ''' the full label. Otherwise it sums the counts over every category loaded for the organisme,
    ''' so one authorization in a single category gives 1 and shows the partial label, and a sum of
    ''' 0 shows the no-authorization label.
    ''' </summary>
    Private Sub MajStatutPrelevement()
        Dim ti As Interservices.Objets.Tiers = CtlTiers_Tiers.Tiers
        Dim orga As Organisme = ctlOrganisme.Organisme

        If ti Is Nothing Or orga Is Nothing Then
            lblPrelFull.Visible = False
            lblPrelPartiel.Visible = False
            lblPrelNo.Visible = False
        Else
            Dim i As Integer = AdhesionPrelAuto.GetCount(ti.NumeroTiers,
                                                         CategoriePrestation.GetCategorieToutesPrestations(orga),
                                                         GallaTor.TimeDateHelpers.DateOnlyHelper.Now, True)
            If i > 0 Then
                lblPrelFull.Visible = True
                lblPrelPartiel.Visible = False
                lblPrelNo.Visible = False
            Else
                Dim col As CategoriePrestationCollection = CategoriePrestationCollection.Load(orga, False)
                i = 0
                For Each cp As CategoriePrestation In col
                    i += AdhesionPrelAuto.GetCount(ti.NumeroTiers,
                                                         cp,
                                                         GallaTor.TimeDateHelpers.DateOnlyHelper.Now, True)
                Next
                If i > 0 Then
                    lblPrelFull.Visible = False
                    lblPrelPartiel.Visible = True
                    lblPrelNo.Visible = False
                Else
                    lblPrelFull.Visible = False
                    lblPrelPartiel.Visible = False
                    lblPrelNo.Visible = True
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Button states depend on the current row, so they follow every selection change.
    ''' </summary>
    Private Sub dBindListeAdhPrelAuto_CurrentChanged(sender As Object, e As EventArgs) Handles dBindListeAdhPrelAuto.CurrentChanged
        MajButtons()
    End Sub

    ''' <summary>
    ''' A new search empties the list so no rows of the previous tiers remain.
    ''' </summary>
    Private Sub CtlTiers_Tiers_NouvelleRecherche(sender As Object, e As EventArgs) Handles CtlTiers_Tiers.NouvelleRecherche
        ResetListe()
    End Sub

    Private Sub CtlTiers_Tiers_RechercheNonTrouve(sender As Object, e As EventArgs) Handles CtlTiers_Tiers.RechercheNonTrouve
        ResetListe()
    End Sub

    ''' <summary>
    ''' A found tiers loads its authorizations, which also refreshes buttons, labels and count.
    ''' </summary>
    Private Sub CtlTiers_Tiers_RechercheTrouve(sender As Object, e As EventArgs) Handles CtlTiers_Tiers.RechercheTrouve
        LoadAutorisations()
    End Sub

    ''' <summary>
    ''' The list is loaded per tiers, not per organisme, so an organisme change only refreshes the
    ''' labels and buttons.
    ''' </summary>
    Private Sub ctlOrganisme_OrganismeChanged(sender As Object, e As EventArgs) Handles ctlOrganisme.OrganismeChanged
        MajStatutPrelevement()
        MajButtons()
    End Sub

    ''' <summary>
    ''' Opens the current row for update like btnModifier, without handing over other
    ''' authorizations; AfficherDetail ignores a Nothing current row.
    ''' </summary>
    Private Sub dGrid_AdhPrelAuto_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dGrid_AdhPrelAuto.CellDoubleClick
        AfficherDetail(dBindListeAdhPrelAuto.Current, ModeMajObjet.MiseAJour, False)
    End Sub
End Class
End Namespace
