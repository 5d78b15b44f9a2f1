' The control edits one billing request (DemandeFacturation). LoadDemandeFacturation binds it and
' fills the two combo boxes, and MajCtl derives which buttons and fields are visible or enabled
' from the request type, its validation and its titre or OCTAGRI commande flags. The button
' handlers validate, unvalidate, save, delete, print or export the request, then call MajCtl or
' Reset and raise DemandeFacturationUpdated so the host can refresh. Screens the control does not
' own are requested from the host through DemandeFacturationActionRequested. Init should run
' before loading, since it supplies the anomaly set used by the OCTAGRI export and the
' force-export flag read by MajCtl.
Imports System.ComponentModel
Imports System.IO
Imports Microsoft.Extensions.DependencyInjection
Imports Lordaren.Apps.GestIpg
Imports Lordaren.Authentication.Entities
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Process.Export
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Editions
Imports Lordaren.InterServices.Objets
Imports Lordaren.Octagri.Process
Imports GallaTor
Imports GallaTor.Extensions
Imports GallaTor.Objets.References
Imports GallaTor.Objets.Core
Imports GallaTor.UI.Core
Imports GallaTor.UI.Specialized
Imports GallaTor.Winforms.Core
Imports GallaTor.Winforms.KryptonToolkit.Forms
Imports Krypton.Toolkit

Namespace Controls
''' <summary>
''' Représente le contrôle de saisie des propriétés d'une demande de facturation
''' </summary>
Public NotInheritable Class CtlFactureMajDemFact
    Inherits GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl


#Region " EVENTS "
    ''' <summary>
    ''' Reçoit les messages de mise à jour du classement de demande de facturation
    ''' </summary>
    Public Event DemandeFacturationUpdated As EventHandler(Of DemandeFacturationUpdatedEventArgs)
    ''' <summary>
    ''' Lève un évènement indiquant la mise à jour d'une demande de facturation
    ''' </summary>
    ''' <param name="e">Arguments de l'évènement (objet DemandeFacturationUpdatedEventArgs)</param>
    Private Sub OnDemandeFacturationUpdated(ByVal e As DemandeFacturationUpdatedEventArgs)
        ' RaiseEvent is synchronous, so every host handler has finished before the calling handler
        ' goes on. Btn_Effacer_Click raises the same event directly rather than through this
        ' helper.
        RaiseEvent DemandeFacturationUpdated(Me, e)
    End Sub

    ''' <summary>
    ''' Reçoit les messages indiquant une action sur la demande de facturation
    ''' </summary>
    ''' <remarks>Extension Le 09/02/2015</remarks>
    Public Event DemandeFacturationActionRequested As EventHandler(Of DemandeFacturationEventArgs)
    ''' <summary>
    ''' Lève un évènement indiquant la demande d'une certaine action à réaliser
    ''' </summary>
    ''' <param name="e">Arguments de l'évènement (objet DemandeFacturationEventArgs)</param>
    Private Sub OnDemandeFacturationActionRequested(ByVal e As DemandeFacturationEventArgs)
        ' The detail, print and titres buttons raise this event and expect the host to open the
        ' matching screen. The handler runs to completion before the button handler raises its
        ' follow-up update event.
        RaiseEvent DemandeFacturationActionRequested(Me, e)
    End Sub
#End Region

    ''' <summary>
    ''' Holds the request currently shown; it is Nothing after Reset, and every handler reads it
    ''' rather than the binding source.
    ''' </summary>
    Private _DemFact As DemandeFacturation
    ''' <summary>
    ''' Stays Vide until a request is loaded; MajCtl hides every button and field while it is Vide
    ''' or _DemFact is Nothing.
    ''' </summary>
    Private _Mode As ModeMajObjet = ModeMajObjet.Vide
    ''' <summary>
    ''' When True, MajCtl enables export as soon as the request is validated, even if a facture
    ''' already has a titre or an OCTAGRI commande.
    ''' </summary>
    Private _AllowForceExport As Boolean
    ''' <summary>
    ''' Passed unchanged to ExportOctagri.ExporterOctagri; it remains Nothing if Init was never
    ''' called.
    ''' </summary>
    Private _IgnoredAnomaliesSet As AnomalieTiersSet

#Region " LOADS - CONSTRUCTION "

    ''' <summary>
    ''' Initialise le contrôle
    ''' </summary>
    ''' <param name="ignoredAnomaliesSet">Objet AnomalieTiersSet indiquant les anomalies à ignorer lors du controle d'un tiers en mode vpo</param>
    Public Sub Init(ByVal ignoredAnomaliesSet As AnomalieTiersSet)
        _IgnoredAnomaliesSet = ignoredAnomaliesSet
        ' The parameter is read only here, so a change to it takes effect on the next call to
        ' Init.
        _AllowForceExport = RefParamDivers.GetBooleanParam("DEMFACT_FORCE_EXPORT")
    End Sub

    ''' <summary>
    ''' Charge les propriétés de la demande (objet DemandeFacturation) dans le controle
    ''' </summary>
    ''' <param name="demFact">objet DemandeFacturation</param>
    Public Sub LoadDemandeFacturation(ByVal demFact As DemandeFacturation)
        ' Passing Nothing clears the control instead of leaving the previous request displayed.
        If demFact Is Nothing Then
            Reset()
            Exit Sub
        End If

        ' The hourglass set here is restored by ParentCursorSetDefaut at the end of the method.
        ParentCursorSetHourglass()

        _DemFact = demFact
        ParentStatusSetInfo(FormIcons.Ouvrir, "Chargement de la demande de facturation {0} en cours ...".ToFormatInvariant(_DemFact.LibelleNumeroDemandeComplet))

        demFact.LoadStatitiques(False)

        ' Both parameters are required for every request type, and a missing one throws before
        ' anything is bound. They set the window of direct-debit dates: with DateCreation on 1
        ' March, a minimum of 5 and a maximum of 30, échéances from 6 March to 31 March are
        ' loaded.
        Dim nbJourMin As Nullable(Of Int32) = RefParamDivers.GetNombreParam("PREL_AUTO_MIN_JOURS")
        Dim nbJourMax As Nullable(Of Int32) = RefParamDivers.GetNombreParam("PREL_AUTO_MAX_JOURS")
        If nbJourMin Is Nothing Then Throw New ParamDiversNotSetException("PREL_AUTO_MIN_JOURS", TypeValeurParam.Nombre)
        If nbJourMax Is Nothing Then Throw New ParamDiversNotSetException("PREL_AUTO_MAX_JOURS", TypeValeurParam.Nombre)

        Dim col As DateOnlyComboItemCollection = New DateOnlyComboItemCollection
        ' Only type "P" fills the échéance list; other types initialize the combo with an empty
        ' collection.
        If _DemFact.TypeFacture = "P" Then
            For Each echPrel As EcheancePrelAuto In EcheancePrelAutoCollection.Load(_DemFact.DateCreation.AddDays(nbJourMin.Value), _DemFact.DateCreation.AddDays(nbJourMax.Value))
                ' The reference date is assigned before the Add call, which reads LibelleComplet
                ' for the item's text.
                echPrel.DateReferenceLibelle = _DemFact.DateCreation
                ' Items are keyed by DateEchange and carry the EcheancePrelAuto itself, which
                ' UpdateEcheances later reads back through SelectedModel.
                col.Add(echPrel.DateEchange, echPrel.LibelleComplet, echPrel)
            Next
        End If
        cmbEchPrelevement.Initialize(col)

        Dim ColR As New RefDiversComboItemCollection
        ' The grouping choices come from the request's own factures, so they differ from one
        ' request to the next.
        For Each Ref As RefFacturationDivers In _DemFact.Factures.RegroupementPossibles
            ColR.Add(Ref)
        Next
        cmbRegroupementFactures.Initialize(ColR)

        dBind_DemFact.DataSource = _DemFact
        ' The mode must be Modif before MajCtl, otherwise MajCtl would take the empty branch and
        ' hide everything.
        _Mode = ModeMajObjet.Modif
        MajCtl()
        ParentResetAllStatusInfo()
        ParentCursorSetDefaut()
    End Sub

    ''' <summary>
    ''' Réinitialise le controle
    ''' </summary>
    Public Sub Reset()
        _DemFact = Nothing
        ' Binding to the type rather than to Nothing keeps the bound controls attached to the
        ' DemandeFacturation properties while showing no data.
        dBind_DemFact.DataSource = GetType(DemandeFacturation)

        cmbEchPrelevement.Clear()
        cmbRegroupementFactures.Clear()

        ' Together with _DemFact being Nothing, this makes MajCtl hide all buttons and fields.
        _Mode = ModeMajObjet.Vide
        MajCtl()
    End Sub

    Private Sub MajCtl()
        If _DemFact Is Nothing Or _Mode = ModeMajObjet.Vide Then
            Btn_Valider.Visible = False
            Btn_OterValidation.Visible = False
            Btn_Supprimer.Visible = False
            Btn_Effacer.Visible = False
            Btn_Modifier.Visible = False
            Btn_Imprimer.Visible = False
            Btn_Exporter.Visible = False
            Btn_MajTitres.Visible = False
            Btn_ViewDetail.Visible = False
            Btn_PrintFacSimile.Visible = False
            Btn_PrintAvisPrel.Visible = False
            Txt_NumDemande.Visible = False
            DtPick_DtCreation.Visible = False
            DtPick_DtValidation.Visible = False
            Lbl_IdDemFact.Visible = False
            Txt_TypeFacture.Visible = False
            txtTotalTtc.Visible = False
            cmbEchPrelevement.Visible = False
            txtTauxRemise.Visible = False
            Txt_LibelleObjet.Visible = False
            cmbRegroupementFactures.Visible = False
            DtPick_DtTransmission.Visible = False
            Txt_UtilisateurTransmission.Visible = False
            Txt_ModeTransmission.Visible = False
            Txt_Observations.Visible = False
        Else

            ' Gestion des boutons spécifiques au type de facture
            Select Case _DemFact.TypeFacture
                Case "F"
                    ' Facture
                    Btn_Exporter.Text = "Créer un export MUSE"
                    Btn_PrintFacSimile.Enabled = _DemFact.HasValidation And _DemFact.HasFactureWithTitre
                    cmbEchPrelevement.ListeEnabled = False
                    Btn_PrintAvisPrel.Enabled = False
                Case "P"
                    ' Prélèvement
                    Btn_Exporter.Text = "Créer un export MUSE"
                    Btn_PrintFacSimile.Enabled = False
                    ' The échéance stays editable only before validation, because UpdateEcheances
                    ' copies the chosen date when the request is modified or validated.
                    cmbEchPrelevement.ListeEnabled = Not _DemFact.HasValidation
                    Btn_PrintAvisPrel.Enabled = _DemFact.HasValidation And _DemFact.HasFactureWithTitre
                Case "O"
                    ' Facture OCTAGRI
                    Btn_Exporter.Text = "Créer un export OCTAGRI"
                    Btn_PrintFacSimile.Enabled = _DemFact.HasValidation And _DemFact.HasFactureWithTitre
                    cmbEchPrelevement.ListeEnabled = False
                    Btn_PrintAvisPrel.Enabled = False
                Case Else
                    Throw New NotSupportedException("Le type de facture de cette demande ('{0}') n'est pas pris en charge.".ToFormatInvariant(_DemFact.TypeFacture))
            End Select

            ' Gestion des autres contrôles
            Btn_Valider.Visible = True
            Btn_OterValidation.Visible = True
            Btn_Supprimer.Visible = True
            Btn_Effacer.Visible = True
            Btn_Modifier.Visible = True
            Btn_Imprimer.Visible = True
            Btn_Exporter.Visible = True
            Btn_PrintFacSimile.Visible = True

            Btn_MajTitres.Visible = True
            Btn_ViewDetail.Visible = True
            Btn_PrintAvisPrel.Visible = True

            Txt_NumDemande.Visible = True
            DtPick_DtCreation.Visible = True
            DtPick_DtValidation.Visible = True
            Txt_TypeFacture.Visible = True
            txtTotalTtc.Visible = True
            cmbEchPrelevement.Visible = True
            txtTauxRemise.Visible = True
            Txt_LibelleObjet.Visible = True
            cmbRegroupementFactures.Visible = True
            ' Transmission details are shown only for validated requests, which are the only ones
            ' that can be printed or exported.
            DtPick_DtTransmission.Visible = _DemFact.HasValidation
            Txt_UtilisateurTransmission.Visible = _DemFact.HasValidation
            Txt_ModeTransmission.Visible = _DemFact.HasValidation
            Txt_Observations.Visible = True

            ' The ID label is filled only for a request that already has a positive identifier.
            If _DemFact.IdDemandeFacturation > 0 Then
                Lbl_IdDemFact.Text = "ID : {0}".ToFormatInvariant(_DemFact.IdDemandeFacturation)
                Lbl_IdDemFact.Visible = True
            End If
            ' Before validation, the grouping, the label and the modify, validate and delete
            ' buttons are editable. After validation, they are locked and print, export and titres
            ' update become available.
            cmbRegroupementFactures.ListeEnabled = Not _DemFact.HasValidation
            Btn_Effacer.Enabled = True
            Btn_Modifier.Enabled = Not _DemFact.HasValidation
            Btn_Valider.Enabled = Not _DemFact.HasValidation
            ' A validation can be removed only while no facture has a titre or an OCTAGRI
            ' commande. For example, a validated request with one titre keeps this button
            ' disabled.
            Btn_OterValidation.Enabled = _DemFact.HasValidation And Not _DemFact.HasFactureWithTitre And Not _DemFact.HasFactureWithCommandeOctagri
            Btn_Supprimer.Enabled = Not _DemFact.HasValidation
            Btn_Imprimer.Enabled = _DemFact.HasValidation
            ' Without the force-export flag, export follows the same rule as removing a
            ' validation. With the flag, validation alone is enough.
            If _AllowForceExport Then
                Btn_Exporter.Enabled = _DemFact.HasValidation
            Else
                Btn_Exporter.Enabled = _DemFact.HasValidation And Not _DemFact.HasFactureWithTitre And Not _DemFact.HasFactureWithCommandeOctagri
            End If
            Btn_ViewDetail.Enabled = True
            Btn_MajTitres.Enabled = _DemFact.HasValidation
            Txt_LibelleObjet.ReadOnly = _DemFact.HasValidation
        End If
    End Sub

#End Region

#Region " OPERATIONS "

    ''' <summary>
    ''' Stamps the transmission with the given date, a mode code ("M" for the MUSE mail path, "O"
    ''' for OCTAGRI, "P" for print) and the user name from GestIpgRuntimeSettings resolved through
    ''' Services. It then saves and notifies the host with Modifie.
    ''' </summary>
    Private Sub SaveTransmission(ByVal dtTrans As Date, ByVal mode As String)
        Dim settings As GestIpgRuntimeSettings = Me.Services.GetRequiredService(Of GestIpgRuntimeSettings)()
        With _DemFact
            .DateTransmission = dtTrans
            .ModeTransmission = mode
            .UtilisateurTransmission = settings.User.Nom
            .SaveToDatabase()
        End With
        OnDemandeFacturationUpdated(New DemandeFacturationUpdatedEventArgs(_DemFact, ActionRealiseSurObjet.Modifie))
    End Sub

    ''' <summary>
    ''' For type "P", the selected échéance's DateReglement is copied onto the request. The method
    ''' returns False when no échéance is selected, which stops both Modifier and Valider. Other
    ''' types always return True and leave DateReglement untouched.
    ''' </summary>
    Private Function UpdateEcheances() As Boolean
        If _DemFact.TypeFacture = "P" Then
            Dim ech As EcheancePrelAuto = DirectCast(cmbEchPrelevement.SelectedModel, EcheancePrelAuto)
            If ech Is Nothing Then Return False
            _DemFact.DateReglement = ech.DateReglement
        End If

        Return True
    End Function

    ''' <summary>
    ''' Permet d'exporter la Demande de facturation pour MUSE
    ''' </summary>
    ''' <remarks>Modif le 04/05/2022</remarks>
    Private Sub ExporterVersMuse()
        ' Nothing happens for a request that is not validated, including the control refresh,
        ' which runs only inside the validated branch.
        If _DemFact Is Nothing Then Exit Sub
        If _DemFact.HasValidation Then
            Dim resultat As ExportFactureResult

            Dim exporter As New ExportMuse(_DemFact)

            ' Récup. du folder des exports deja existant s'il y en a deja eu
            Dim UserSettings As New FacturationUserSettings()
            ParentCursorSetHourglass()

            ' The last export folder is reused only if it still exists; otherwise the dialog keeps
            ' its own default path.
            Dim DirExportInitial As DirectoryInfo = New DirectoryInfo(UserSettings.ExportMuseFolder)
            If Not Directory.Exists(DirExportInitial.FullName) Then
                DirExportInitial = Nothing
            End If

            ParentStatusSetInfo(FormIcons.Processing, "Test de la validité des tiers en cours ...")

            ' ===== ETAPE 0 : Contrôle des tiers =====
            If exporter.ValiderTiers Then
                ' ----- ETAPE 1 : Selection du Dossier de destination -----
                ParentStatusSetInfo(FormIcons.Ouvrir, "Sélection du répertoire de destination des fichiers d'export MUSE ...")
                ' This point is reached only when ExportMuse.ValiderTiers succeeds. If the check
                ' fails, the dialog and export are skipped and only the control refresh below
                ' runs.
                dial_Folder.Description = "Sélectionner le répertoire d'extraction des fichiers MUSE"
                If DirExportInitial IsNot Nothing Then dial_Folder.SelectedPath = DirExportInitial.FullName
                If dial_Folder.ShowDialog() = DialogResult.OK AndAlso Not String.IsNullOrEmpty(dial_Folder.SelectedPath) Then
                    ' The chosen folder is stored before the export runs, so it is remembered even
                    ' if the export fails.
                    UserSettings.ExportMuseFolder = dial_Folder.SelectedPath

                    ' ----- ETAPE 2 : Créer les fichiers Export et le fichier ZIP -----
                    ParentStatusSetInfo(FormIcons.Disquette, "Création des fichiers d'export MUSE ...")

                    ' Test mode and normal mode pass different second arguments (5 and 0) to
                    ' ExporterInterfaceFacture.
                    If GallaTor.Config.ApplicationContext.ModeTest Then
                        resultat = exporter.ExporterInterfaceFacture(dial_Folder.SelectedPath, 5)
                    Else
                        resultat = exporter.ExporterInterfaceFacture(dial_Folder.SelectedPath, 0)
                    End If

                    ' The mail and transmission steps run only when the export returns a result
                    ' marked as passed.
                    If resultat IsNot Nothing AndAlso resultat.Passed Then

                        ' ----- ETAPE 3 : Envoi d'un mail vers la comptabilité -----
                        Dim MailEnvoye As Boolean = False
                        Dim utilisateur As User = Me.Services.GetRequiredService(Of GestIpgRuntimeSettings)().User
                        If UserMessage.MessageQuestion(MessageQuestionType.YesNo, "Transmission à la comptabilité", "Voulez-vous transmettre automatiquement par mail le fichier généré au service comptable ?") = UserMessageResponse.Yes Then
                            ' The placeholders are {0} the number of factures, {1} a
                            ' type-dependent wording, {2} the full request number and {3} the
                            ' user's name. The closing sentences also depend on the type.
                            Dim messageEmail As String = "L'utilisateur '{3}' vient de générer un fichier d'import MUSE à intégrer.<BR/>Ce fichier en pièce jointe de ce mail correspond à une demande de facturation composée de {0} {1} et référencée sous le n°{2}.<BR/>"
                            If _DemFact.TypeFacture = "P" Then
                                messageEmail = messageEmail.ToFormatInvariant(_DemFact.NombreFactures, "prélèvement(s) automatique(s)", _DemFact.LibelleNumeroDemandeComplet, utilisateur.NomPrenom)
                                messageEmail &= "<BR/>Merci de transmettre à l'utilisateur un bordereau récapitulatif comportant les n° de titres affectés à chaque prélèvement." &
                                    "<BR/>L'utilisateur se chargera d'envoyer un avis de prélèvement pour chaque titre généré dans ce lot."
                            Else
                                messageEmail = messageEmail.ToFormatInvariant(_DemFact.NombreFactures, "factures(s) ", _DemFact.LibelleNumeroDemandeComplet, utilisateur.NomPrenom)
                                messageEmail &= "<BR/>Merci de transmettre à l'utilisateur un bordereau récapitulatif comportant les n° de titres affectés ainsi qu'un original de chaque titre." &
                                    "<BR/>L'utilisateur se chargera d'envoyer ces titres au courrier."
                            End If

                            ' The zip file and the external tiers from the export result go with
                            ' the mail. When sending succeeds, the transmission is saved only
                            ' outside test mode, but MailEnvoye becomes True in both modes, so the
                            ' fallback question below is skipped.
                            If ExportMuse.EnvoyerMailFichierExport(Me.Services, utilisateur, "Transmission d'un fichier d'import MUSE - " & _DemFact.LibelleNumeroDemandeComplet, messageEmail, resultat.ZipFile, resultat.TiersExternes) Then
                                If Not GallaTor.Config.ApplicationContext.ModeTest Then SaveTransmission(DateTime.Now.Date, "M")
                                MailEnvoye = True
                            Else
                                UserMessage.MessageCritical("Erreur de transmission de fichier par mail", "La transmission du fichier par mail a échouée, veuillez réaliser le mail vous-même ou contacter Paul MARTIN.")
                            End If
                        End If

                        ' This question is asked when the user declined the mail or sending it
                        ' failed, and it lets the transmission be recorded manually with the same
                        ' "M" code.
                        If Not MailEnvoye AndAlso UserMessage.MessageQuestion(MessageQuestionType.YesNo, "Enregistrement de la transmission à la comptabilité", "En l'absence d'envoi automatique du fichier par mail au service comptable, voulez-vous malgré tout enregistrer une date de transmission pour cette demande ?") = UserMessageResponse.Yes Then
                            SaveTransmission(DateTime.Now.Date, "M")
                        End If

                        ' Facture statuses are re-evaluated after every passed export, whether or
                        ' not a transmission was recorded, and before MajCtl reads the flags.
                        _DemFact.EvaluateStatutFactures()
                    End If
                End If
            End If

            ' Maj des controles
            MajCtl()
            ParentResetAllStatusInfo()
            ParentCursorSetDefaut()
        End If
    End Sub

    ''' <summary>
    ''' Permet d'exporter la Demande de facturation pour OCTAGRI
    ''' </summary>
    ''' <remarks>Créée le 03/05/2022</remarks>
    Private Sub ExporterVersOctagri()
        ' Mirrors ExporterVersMuse, except that there is no tiers check before the folder dialog
        ' and no mail step.
        If _DemFact Is Nothing Then Exit Sub
        If _DemFact.HasValidation Then
            Dim resultat As ExportFactureResult

            ' Récup. du folder des exports deja existant s'il y en a deja eu
            Dim UserSettings As New FacturationUserSettings()
            ParentCursorSetHourglass()

            Dim DirExportInitial As DirectoryInfo = New DirectoryInfo(UserSettings.ExportOctagriFolder)
            If Not Directory.Exists(DirExportInitial.FullName) Then
                DirExportInitial = Nothing
            End If

            ' ----- ETAPE 1 : Selection du Dossier de destination -----
            ParentStatusSetInfo(FormIcons.Ouvrir, "Sélection du répertoire de destination des fichiers d'export OCTAGRI ...")
            dial_Folder.Description = "Sélectionner le répertoire d'extraction des fichiers OCTAGRI"
            If DirExportInitial IsNot Nothing Then dial_Folder.SelectedPath = DirExportInitial.FullName
            If dial_Folder.ShowDialog() = DialogResult.OK AndAlso Not String.IsNullOrEmpty(dial_Folder.SelectedPath) Then
                UserSettings.ExportOctagriFolder = dial_Folder.SelectedPath

                ' ----- ETAPE 2 : Créer les fichiers Export et le fichier ZIP -----
                ParentStatusSetInfo(FormIcons.Disquette, "Création des fichiers d'export OCTAGRI ...")
                ' The anomaly set from Init is passed to the exporter, which decides which tiers
                ' anomalies to ignore.
                resultat = ExportOctagri.ExporterOctagri(_DemFact, dial_Folder.SelectedPath, _IgnoredAnomaliesSet)
                If resultat IsNot Nothing AndAlso resultat.Passed Then

                    ' The success message shows the full path of the generated zip file.
                    UserMessage.MessageInformation("Création de l'export OCTAGRI terminé.", "L'export OCTAGRI a été généré avec succès." & Environment.NewLine & "Le fichier est disponible sous {0}.", resultat.ZipFile.FullName)

                    ' ----- ETAPE 3 : Enregistrement de la transmission -----
                    If UserMessage.MessageQuestion(MessageQuestionType.YesNo, "Enregistrement de la transmission vers OCTAGRI", "Voulez-vous enregistrer le fait que cette demande a été transmise vers OCTAGRI ?") = UserMessageResponse.Yes Then
                        SaveTransmission(DateTime.Now.Date, "O")
                    End If
                Else
                    UserMessage.MessageCritical("Erreur dans l'export OCTAGRI", "La génération de l'export OCTAGRI a échoué.")
                End If

                ' Statuses are re-evaluated whenever a folder was chosen, even after a failed
                ' export.
                _DemFact.EvaluateStatutFactures()
            End If

            ' Maj des controles
            MajCtl()
            ParentResetAllStatusInfo()
            ParentCursorSetDefaut()
        End If
    End Sub

#End Region

#Region " EVENTS FORMULAIRE "

    ''' <summary>
    ''' Nothing is saved; the host is told the edit was cancelled (Annule), then the control is
    ''' emptied.
    ''' </summary>
    Private Sub Btn_Effacer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Effacer.Click
        RaiseEvent DemandeFacturationUpdated(Me, New DemandeFacturationUpdatedEventArgs(_DemFact, ActionRealiseSurObjet.Annule))
        Reset()
    End Sub

    ''' <summary>
    ''' The échéance is copied first, and nothing is saved when a "P" request has no échéance
    ''' selected.
    ''' </summary>
    Private Sub Btn_Modifier_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Modifier.Click
        ParentCursorSetHourglass()
        If UpdateEcheances() Then

            ParentStatusSetInfo(FormIcons.Disquette, "Enregristrement des modifications de la demande de facturation {0} en cours ...".ToFormatInvariant(_DemFact.LibelleNumeroDemandeComplet))

            ' The host gets Modifie only when the save succeeds, but Reset below empties the
            ' control in both cases.
            Dim result As Boolean = _DemFact.SaveToDatabase()
            MajCtl()
            If result Then OnDemandeFacturationUpdated(New DemandeFacturationUpdatedEventArgs(_DemFact, ActionRealiseSurObjet.Modifie))
            ParentResetAllStatusInfo()
            ParentCursorSetDefaut()
            Reset()
        End If
    End Sub

    ''' <summary>
    ''' Printing is offered only for a validated request. If the tiers check fails, the user is
    ''' asked whether to continue, and any answer other than No proceeds.
    ''' </summary>
    Private Sub Btn_Imprimer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Imprimer.Click
        If _DemFact Is Nothing Then Exit Sub
        If _DemFact.HasValidation Then
            Dim exporter As New ExportMuse(_DemFact)
            ParentCursorSetHourglass()
            ParentStatusSetInfo(FormIcons.Processing, "Test de la validité des tiers en cours ...")

            If exporter.ValiderTiers OrElse UserMessage.MessageQuestion(MessageQuestionType.YesNo, "Continuer l'impression ?", "La demande de facturation n'est pas valide pour le service Comptabilité, voulez-vous poursuivre quand même ?") <> UserMessageResponse.No Then
                ParentStatusSetInfo(FormIcons.Imprime, "Impression de la demande de facturation en cours ...")
                Using frmForm As New PrintEtatDemandeFacturation(Me.Services)
                    frmForm.Init(_DemFact, "Impression d'une demande de facturation")
                    frmForm.ShowDialog(InitialFormPosition.CenterParentOwner, ParentForm)
                    ' The transmission question is asked only for a full print, not for the cover
                    ' page alone, and only when no transmission has been recorded yet.
                    If Not frmForm.UniquementPageGarde And Not _DemFact.HasTransmission Then
                        If UserMessage.MessageQuestion(MessageQuestionType.YesNo, "Enregistrement de la transmission à la comptabilité", "L'impression que vous venez de réaliser sera-t'elle le document transmis au service comptabilité pour cette demande ?") = UserMessageResponse.Yes Then
                            SaveTransmission(DateTime.Now.Date, "P")
                        End If
                    End If
                End Using
            End If

            ParentResetAllStatusInfo()
            ParentCursorSetDefaut()
        End If
    End Sub

    Private Sub Btn_Exporter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Exporter.Click
        ' The export path depends on the type: MUSE for factures and direct debits, OCTAGRI for
        ' "O". Other types throw, as in MajCtl.
        Select Case _DemFact.TypeFacture
            Case "F", "P"
                ' Facture ou prélèvement
                ExporterVersMuse()
            Case "O"
                ' Facture de type OCTAGRI
                ExporterVersOctagri()
            Case Else
                Throw New NotSupportedException("Le type de facture de cette demande ('{0}') n'est pas pris en charge.".ToFormatInvariant(_DemFact.TypeFacture))
        End Select
    End Sub
    Private Sub Btn_OterValidation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_OterValidation.Click
        ' OterValidationDemande returning True means the validation was removed in memory. If the
        ' save then fails, Reload restores the stored state before statuses are recomputed.
        If _DemFact.OterValidationDemande Then
            ParentCursorSetHourglass()
            Dim mess As String = "Enregristrement de la suppression de la validation de la demande de facturation {0} en cours ...".ToFormatInvariant(_DemFact.LibelleNumeroDemandeComplet)
            ParentStatusSetInfo(FormIcons.Disquette, mess)
            If _DemFact.SaveToDatabase Then
                OnDemandeFacturationUpdated(New DemandeFacturationUpdatedEventArgs(_DemFact, ActionRealiseSurObjet.Modifie))
            Else
                _DemFact.Reload()
            End If

            _DemFact.EvaluateStatutFactures()

            MajCtl()
            ParentResetAllStatusInfo()
            ParentCursorSetDefaut()
        End If
    End Sub
    Private Sub Btn_Valider_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Valider.Click
        ParentCursorSetHourglass()

        ' AndAlso keeps ValiderDemande from running when a "P" request has no échéance, and sets
        ' DateReglement before validation. MajCtl and the cursor reset run in every case.
        If UpdateEcheances() AndAlso _DemFact.ValiderDemande Then

            ParentStatusSetInfo(FormIcons.Disquette, "Enregristrement de la validation de la demande de facturation {0} en cours ...".ToFormatInvariant(_DemFact.LibelleNumeroDemandeComplet))
            If _DemFact.SaveToDatabase() Then
                OnDemandeFacturationUpdated(New DemandeFacturationUpdatedEventArgs(_DemFact, ActionRealiseSurObjet.Modifie))
            Else
                _DemFact.Reload()
            End If
            _DemFact.EvaluateStatutFactures()
        End If

        MajCtl()

        ParentResetAllStatusInfo()
        ParentCursorSetDefaut()

    End Sub

    Private Sub Btn_Supprimer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Supprimer.Click
        ParentCursorSetHourglass()
        _DemFact.Delete()
        Dim result As Boolean
        ' Delete may leave the request unmarked. The save runs only when DataState has become
        ' Delete, and result stays False otherwise, so the host is told of a deletion only after a
        ' successful save.
        If _DemFact.DataState = DataState.Delete Then
            ParentStatusSetInfo(FormIcons.Disquette, "Enregristrement de la suppression de la demande de facturation {0} en cours ...".ToFormatInvariant(_DemFact.LibelleNumeroDemandeComplet))
            result = _DemFact.SaveToDatabase
        End If
        If result Then OnDemandeFacturationUpdated(New DemandeFacturationUpdatedEventArgs(_DemFact, ActionRealiseSurObjet.Supprime))
        ParentResetAllStatusInfo()
        ParentCursorSetDefaut()
        ' The control is emptied whether or not the deletion was saved.
        Reset()
    End Sub

    Private Sub Btn_ViewDetail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_ViewDetail.Click
        If _DemFact Is Nothing Then
            Reset()
            Exit Sub
        End If

        ParentCursorSetHourglass()

        Dim mess As String = "Chargement et ouverture du détail de la demande de facturation {0} en cours ...".ToFormatInvariant(_DemFact.LibelleNumeroDemandeComplet)
        ParentStatusSetInfo(FormIcons.Ouvrir, mess)

        ' _DemFact is checked again after the host's handler has run, because that handler can
        ' reset or reload this control. Unlike the print and titres buttons, this one leaves the
        ' request loaded afterwards.
        OnDemandeFacturationActionRequested(New DemandeFacturationEventArgs(_DemFact, ControleDemandeFacturationAction.ShowDetailFactures))

        If _DemFact IsNot Nothing Then OnDemandeFacturationUpdated(New DemandeFacturationUpdatedEventArgs(_DemFact, ActionRealiseSurObjet.Modifie))

        ParentResetAllStatusInfo()
        ParentCursorSetDefaut()
    End Sub

    Private Sub Btn_PrintFacSimile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_PrintFacSimile.Click
        If _DemFact Is Nothing Then
            Reset()
            Exit Sub
        End If

        ParentCursorSetHourglass()

        Dim mess As String = "Chargement et ouverture des factures (pour l'impression) de la demande de facturation {0} en cours ...".ToFormatInvariant(_DemFact.LibelleNumeroDemandeComplet)
        ParentStatusSetInfo(FormIcons.Ouvrir, mess)

        ' After the host's print screen closes, the host gets Modifie and the control is emptied,
        ' so the user must reload the request.
        OnDemandeFacturationActionRequested(New DemandeFacturationEventArgs(_DemFact, ControleDemandeFacturationAction.ShowPrintFactures))

        ParentResetAllStatusInfo()
        ParentCursorSetDefaut()

        If _DemFact IsNot Nothing Then OnDemandeFacturationUpdated(New DemandeFacturationUpdatedEventArgs(_DemFact, ActionRealiseSurObjet.Modifie))

        Reset()
    End Sub

    Private Sub Btn_MajTitres_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_MajTitres.Click
        If _DemFact Is Nothing Then
            Reset()
            Exit Sub
        End If

        ParentCursorSetHourglass()

        Dim mess As String = "Chargement et ouverture de la mise à jour des titres de la demande de facturation {0} en cours ...".ToFormatInvariant(_DemFact.LibelleNumeroDemandeComplet)
        ParentStatusSetInfo(FormIcons.Ouvrir, mess)

        ' The titres update is delegated to the host. The control then empties itself, since
        ' titres may have changed the flags MajCtl relies on.
        OnDemandeFacturationActionRequested(New DemandeFacturationEventArgs(_DemFact, ControleDemandeFacturationAction.ShowDetailTitres))

        ParentResetAllStatusInfo()
        ParentCursorSetDefaut()

        If _DemFact IsNot Nothing Then OnDemandeFacturationUpdated(New DemandeFacturationUpdatedEventArgs(_DemFact, ActionRealiseSurObjet.Modifie))

        Reset()
    End Sub

    Private Sub Btn_PrintAvisPrel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_PrintAvisPrel.Click
        If _DemFact Is Nothing Then
            Reset()
            Exit Sub
        End If

        ParentCursorSetHourglass()

        Dim mess As String = "Chargement et ouverture de l'impression des avis de prélèvement de la demande de facturation {0} en cours ...".ToFormatInvariant(_DemFact.LibelleNumeroDemandeComplet)
        ParentStatusSetInfo(FormIcons.Ouvrir, mess)

        ' The direct-debit notice print is delegated to the host, then the host is notified with
        ' Modifie and the control is emptied, as with the other print and titres buttons.
        OnDemandeFacturationActionRequested(New DemandeFacturationEventArgs(_DemFact, ControleDemandeFacturationAction.ShowPrintAvisPrelevement))

        ParentResetAllStatusInfo()
        ParentCursorSetDefaut()

        If _DemFact IsNot Nothing Then OnDemandeFacturationUpdated(New DemandeFacturationUpdatedEventArgs(_DemFact, ActionRealiseSurObjet.Modifie))

        Reset()
    End Sub


#End Region


End Class
End Namespace
