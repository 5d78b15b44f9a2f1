' Maintenance routines of the DiversTraitements form reload business records, recompute them and
' write back those that changed, showing progress in the form's status bar and progress bar.
' Traitement16 and Traitement18 read lists of identifiers with SQL, load each cotisation, facture
' or bordereau, recalculate its totals and save it only when it validates and is dirty; the first
' failed save jumps to an error label. Traitement19 runs two passes over active CARAE direct-debit
' authorisations in a fixed order: a check pass that closes or rejects them based on the tiers'
' end of activity, then a pass that closes them and creates matching CAIAE authorisations.
' Traitement20 calls helper methods for specific factures, then clears and re-flags the Muse
' tables with direct SQL. Each routine opens its own data worker in a Using block, so the worker
' is disposed on every exit path, including the GoTo jumps.
Imports Lordaren.Facturation.Objets
Imports System.Diagnostics.CodeAnalysis
Imports Lordaren.Facturation.Exceptions
Imports GallaTor.Objets
Imports GallaTor.UI
Imports GallaTor.UI.Core
Imports GallaTor.UI.Winforms
Imports Lordaren.InterServices.Objets
Imports GallaTor.Exceptions
Imports GallaTor.Objets.Core
Imports Lordaren.Facturation.Enums
Imports GallaTor.Data.Core

Namespace Forms.Maintenance


    Partial Public NotInheritable Class DiversTraitements
        Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

#Region " Constantes "

#End Region

#Region " Méthodes "

        ''' <summary>
        ''' Runs up to five independent recalculation passes: cotisations, factures, bordereaux, ATM
        ''' bordereaux and ATM debt-transfer bordereaux. Each pass is confirmed separately by the
        ''' user, and declining one only leaves its counters at zero in the final summary. When
        ''' onlyFromBilanCvo is True, each pass only takes identifiers referenced from
        ''' FAC_BILAN_CVO. Otherwise it takes the whole source table, except factures, which are
        ''' still limited to those linked to a cotisation.
        ''' </summary>
        Private Sub Traitement16(onlyFromBilanCvo As Boolean)
            ' The error label sits inside this Using block, so a GoTo from any loop still leaves
            ' through End Using and disposes the worker.
            Using db As Lordaren.Core.Data.NewLordarenDataWorker = Data.NewInterServicesDataWorker.NewInstance()
                ' One DataTable variable is reused by every pass; each accepted pass replaces it
                ' with a fresh query result before looping.
                Dim dt As DataTable = Nothing
                ' Shared 1-based position counter for the progress bar. Each pass resets it to 0
                ' before its loop, so the bar restarts for every entity type.
                Dim totalItem As Integer

                ' ----------- COTISATIONS --------------------------------
                Dim cotTotalCount As Integer = 0
                ' Total counts come from the number of rows read, and processed counts only from
                ' records actually saved. With 10 rows of which 7 are valid and dirty, the summary
                ' reads "7 cotisations sur 10".
                Dim cotProcessedCount As Integer = 0

                ' ----------- FACTURES --------------------------------
                Dim factTotalCount As Integer = 0
                Dim factProcessedCount As Integer = 0

                ' ----------- BORDEREAUX --------------------------------
                Dim bordTotalCount As Integer = 0
                Dim bordProcessedCount As Integer = 0

                ' ----------- BORDEREAUX ATM --------------------------------
                Dim bordAtmTotalCount As Integer = 0
                Dim bordAtmProcessedCount As Integer = 0

                ' ----------- TRANSFERT DE DETTE A L'ATM --------------------------------
                Dim bordTrfDetAtmTotalCount As Integer = 0
                Dim bordTrfDetAtmProcessedCount As Integer = 0

                ' Recalcul des cotisations
                ' -----------------------------------
                If UserMessage.MessageQuestion(MessageQuestionType.OuiNon, "QUESTION", "Voulez-vous recalculer l'ensemble des cotisations ?") = UserMessageResponse.Yes Then

                    ' Récupération de la liste des identifiants
                    ' -----------------------------------------
                    If onlyFromBilanCvo Then
                        ' In this mode the cotisation id comes from
                        ' FAC_BILAN_CVO.CdComplCotisation, aliased to ID_Cotis. The alias lets the
                        ' loop below read the same column name in both branches, and rows with a
                        ' NULL reference are filtered out so CInt never sees DBNull.
                        dt = db.GetDataTable(AddressOf HandleBaseFormEvents, CommandType.Text, "SELECT IdBilanCvo, CdComplCotisation AS ID_Cotis FROM dbo.FAC_BILAN_CVO WHERE CdComplCotisation IS NOT NULL;")
                    Else
                        ' Without the flag every row of FAC_COMPL_COTISATION is processed, whether
                        ' or not a bilan references it.
                        dt = db.GetDataTable(AddressOf HandleBaseFormEvents, CommandType.Text, "SELECT IdComplCotisation AS ID_Cotis FROM dbo.FAC_COMPL_COTISATION;")
                    End If
                    cotTotalCount = dt.Rows.Count
                    cotProcessedCount = 0
                    totalItem = 0
                    ' The bar's maximum equals the row count, so ProgressBarSetValue(totalItem)
                    ' reaches the maximum exactly on the last row.
                    ProgressBarInitialize(cotTotalCount)

                    ' Traitement de chaque cotisation
                    ' -------------------------------
                    For Each dr As DataRow In dt.Rows
                        totalItem += 1
                        ' The value is read through the ID_Cotis alias set by both SELECT branches
                        ' above.
                        Dim idCotis As Integer = CInt(dr("ID_Cotis"))
                        ' Each cotisation is loaded individually by id, so the loop makes one load
                        ' and at most one save per row.
                        Dim loCotis As Cotisation = Cotisation.Load(idCotis)
                        StatusSetInfo(FormIcons.Processing, "Traitement de la cotisation {0}", idCotis)
                        ProgressBarSetValue(totalItem)
                        ' Totals are recalculated before validation so that Validate and IsDirty
                        ' see the recomputed values.
                        loCotis.RecalculTotaux()

                        ' Force la modification du BVCo pour la mise à jour du timestamp
                        loCotis.BilanCvo.ForceModified()
                        ' Called after recalculation and before the save, so the saved state
                        ' includes the lock.
                        loCotis.LockRegenererFacture()

                        ' VB's And evaluates both operands, so Validate runs on every record even
                        ' when IsDirty is False. Records that are unchanged or invalid are skipped
                        ' silently and not counted.
                        If loCotis.Validate() And loCotis.IsDirty Then
                            If loCotis.SaveToDatabase() Then
                                cotProcessedCount += 1
                            Else
                                ' A failed save abandons the rest of this pass and every later
                                ' pass without asking further questions, and jumps straight to the
                                ' critical message; the success summary is not shown.
                                GoTo LE_TRAITEMENT_SE_TERMINE_INOPINEMENT
                            End If
                        End If
                    Next
                    ' Clears the per-item status text and the bar before the next question is
                    ' asked, so a declined pass does not leave stale progress on screen.
                    StatusClearInfo()
                    ProgressBarReset()
                End If

                ' Recalcul des factures
                ' -----------------------------------
                If UserMessage.MessageQuestion(MessageQuestionType.OuiNon, "QUESTION", "Voulez-vous recalculer l'ensemble des factures ?") = UserMessageResponse.Yes Then

                    ' Récupération de la liste des identifiants
                    ' -----------------------------------------
                    If onlyFromBilanCvo Then
                        ' Same pattern as for cotisations: facture ids come from
                        ' FAC_BILAN_CVO.CdFacture, aliased to ID_Fact, with NULL references
                        ' excluded.
                        dt = db.GetDataTable(AddressOf HandleBaseFormEvents, CommandType.Text, "SELECT IdBilanCvo, CdFacture AS ID_Fact FROM dbo.FAC_BILAN_CVO WHERE CdFacture IS NOT NULL;")
                    Else
                        ' Without the flag only factures with a non-null CdComplCotisation are
                        ' taken, i.e. factures linked to a cotisation, not the whole FAC_FACTURE
                        ' table.
                        dt = db.GetDataTable(AddressOf HandleBaseFormEvents, CommandType.Text, "SELECT IdFacture AS ID_Fact FROM dbo.FAC_FACTURE WHERE CdComplCotisation IS NOT NULL;")
                    End If
                    factTotalCount = dt.Rows.Count
                    factProcessedCount = 0
                    totalItem = 0
                    ' totalItem was reset just above, so the bar restarts at zero for factures
                    ' even if the cotisation pass ran.
                    ProgressBarInitialize(factTotalCount)

                    ' Traitement de chaque facutre
                    ' -------------------------------
                    For Each dr As DataRow In dt.Rows
                        totalItem += 1
                        Dim idFact As Integer = CInt(dr("ID_Fact"))
                        ' Factures are loaded one at a time by id and recalculated in memory
                        ' before any check.
                        Dim loFact As Facture = Facture.Load(idFact)
                        StatusSetInfo(FormIcons.Processing, "Traitement de la facture {0}", idFact)
                        ProgressBarSetValue(totalItem)
                        ' Uses RecalculTotaux like cotisations, whereas the bordereau passes below
                        ' call CalculerTotaux.
                        loFact.RecalculTotaux()

                        ' Force la modification du BVCo pour la mise à jour du timestamp
                        loFact.BilanCvo.ForceModified()

                        ' Modif de la dernière observation
                        Dim dernObservation As String = loFact.Observations
                        ' Sets Observations to _TXT_FICTIF and immediately back to the saved text.
                        ' The stored observation therefore keeps its original value; only the
                        ' property setter is exercised twice.
                        loFact.Observations = _TXT_FICTIF
                        loFact.Observations = dernObservation

                        ' Same rule as for cotisations: only factures that both validate and are
                        ' dirty are saved and counted.
                        If loFact.Validate() And loFact.IsDirty Then
                            If loFact.SaveToDatabase() Then
                                factProcessedCount += 1
                            Else
                                ' Abandons the remaining factures and all later passes;
                                ' cotisations already saved in the previous pass stay saved.
                                GoTo LE_TRAITEMENT_SE_TERMINE_INOPINEMENT
                            End If
                        End If
                    Next
                    StatusClearInfo()
                    ProgressBarReset()
                End If

                ' Recalcul des bordereaux
                ' -----------------------------------
                If UserMessage.MessageQuestion(MessageQuestionType.OuiNon, "QUESTION", "Voulez-vous recalculer l'ensemble des bordereaux ?") = UserMessageResponse.Yes Then

                    ' Récupération de la liste des identifiants
                    ' -----------------------------------------
                    If onlyFromBilanCvo Then
                        ' Bordereau ids come from FAC_BILAN_CVO.CdBordereau when restricted to
                        ' bilans, and from all of FAC_BORDEREAU otherwise; both use the ID_Bord
                        ' alias.
                        dt = db.GetDataTable(AddressOf HandleBaseFormEvents, CommandType.Text, "SELECT IdBilanCvo, CdBordereau AS ID_Bord FROM dbo.FAC_BILAN_CVO WHERE CdBordereau IS NOT NULL;")
                    Else
                        dt = db.GetDataTable(AddressOf HandleBaseFormEvents, CommandType.Text, "SELECT IdBordereau AS ID_Bord FROM dbo.FAC_BORDEREAU;")
                    End If
                    bordTotalCount = dt.Rows.Count
                    bordProcessedCount = 0
                    totalItem = 0
                    ' The bar is re-initialised to the bordereau row count, independent of the
                    ' earlier passes.
                    ProgressBarInitialize(bordTotalCount)

                    ' Traitement de chaque bordereau
                    ' ------------------------------
                    For Each dr As DataRow In dt.Rows
                        totalItem += 1
                        Dim idBord As Integer = CInt(dr("ID_Bord"))
                        Dim loBord As Bordereau = Bordereau.Load(idBord)
                        StatusSetInfo(FormIcons.Processing, "Traitement du bordereau {0}", idBord)
                        ProgressBarSetValue(totalItem)
                        ' Bordereaux use CalculerTotaux, then get the same BilanCvo forced
                        ' modification and the same validate-and-dirty rule.
                        loBord.CalculerTotaux()

                        ' Force la modification du BVCo pour la mise à jour du timestamp
                        loBord.BilanCvo.ForceModified()

                        ' Only valid and dirty bordereaux are written and counted in
                        ' bordProcessedCount.
                        If loBord.Validate() And loBord.IsDirty Then
                            If loBord.SaveToDatabase() Then
                                bordProcessedCount += 1
                            Else
                                ' A failed bordereau save ends the whole routine; the ATM passes
                                ' are not offered.
                                GoTo LE_TRAITEMENT_SE_TERMINE_INOPINEMENT
                            End If
                        End If
                    Next
                    StatusClearInfo()
                    ProgressBarReset()
                End If

                ' Recalcul des bordereaux ATM
                ' -----------------------------------
                If UserMessage.MessageQuestion(MessageQuestionType.OuiNon, "QUESTION", "Voulez-vous recalculer l'ensemble des bordereaux ATM ?") = UserMessageResponse.Yes Then

                    ' Récupération de la liste des identifiants
                    ' -----------------------------------------
                    If onlyFromBilanCvo Then
                        ' ATM bordereau ids come from CdBordereauATM in bilan mode, and from
                        ' IDBordereauATM in FAC_BORDEREAU_ATM otherwise, aliased to ID_BordAtm.
                        dt = db.GetDataTable(AddressOf HandleBaseFormEvents, CommandType.Text, "SELECT IdBilanCvo, CdBordereauATM AS ID_BordAtm FROM dbo.FAC_BILAN_CVO WHERE CdBordereauATM IS NOT NULL;")
                    Else
                        dt = db.GetDataTable(AddressOf HandleBaseFormEvents, CommandType.Text, "SELECT IDBordereauATM AS ID_BordAtm FROM dbo.FAC_BORDEREAU_ATM;")
                    End If
                    bordAtmTotalCount = dt.Rows.Count
                    bordAtmProcessedCount = 0
                    totalItem = 0
                    ' Re-initialises the bar to the ATM bordereau count for this pass.
                    ProgressBarInitialize(bordAtmTotalCount)

                    ' Traitement de chaque bordereau
                    ' ------------------------------
                    For Each dr As DataRow In dt.Rows
                        totalItem += 1
                        Dim idBord As Integer = CInt(dr("ID_BordAtm"))
                        ' The local names idBord and loBord repeat those of the previous loop;
                        ' they are scoped to this For Each, so there is no clash.
                        Dim loBord As BordereauAtm = BordereauAtm.Load(idBord)
                        StatusSetInfo(FormIcons.Processing, "Traitement du bordereau ATM {0}", idBord)
                        ProgressBarSetValue(totalItem)
                        loBord.CalculerTotaux()

                        ' Force la modification du BVCo pour la mise à jour du timestamp
                        loBord.BilanCvo.ForceModified()

                        ' Same save rule: an ATM bordereau is written only when Validate succeeds
                        ' and IsDirty is True.
                        If loBord.Validate() And loBord.IsDirty Then
                            If loBord.SaveToDatabase() Then
                                bordAtmProcessedCount += 1
                            Else
                                ' Jumps to the shared error label; the debt-transfer pass is not
                                ' offered.
                                GoTo LE_TRAITEMENT_SE_TERMINE_INOPINEMENT
                            End If
                        End If
                    Next
                    StatusClearInfo()
                    ProgressBarReset()
                End If

                ' Recalcul des bordereaux de transfert de dette ATM
                ' -------------------------------------------------
                If UserMessage.MessageQuestion(MessageQuestionType.OuiNon, "QUESTION", "Voulez-vous recalculer l'ensemble des bordereaux de transfert ATM ?") = UserMessageResponse.Yes Then

                    ' Récupération de la liste des identifiants
                    ' -----------------------------------------
                    If onlyFromBilanCvo Then
                        ' Debt-transfer ids come from CdTransfertDetteAtm in bilan mode, and from
                        ' every row of FAC_TRANSFERT_DETTE_ATM otherwise, aliased to
                        ' ID_BordTrfAtm.
                        dt = db.GetDataTable(AddressOf HandleBaseFormEvents, CommandType.Text, "SELECT IdBilanCvo, CdTransfertDetteAtm AS ID_BordTrfAtm FROM dbo.FAC_BILAN_CVO WHERE CdTransfertDetteAtm IS NOT NULL;")
                    Else
                        dt = db.GetDataTable(AddressOf HandleBaseFormEvents, CommandType.Text, "SELECT IdTransfertDetteAtm AS ID_BordTrfAtm FROM dbo.FAC_TRANSFERT_DETTE_ATM;")
                    End If
                    bordTrfDetAtmTotalCount = dt.Rows.Count
                    bordTrfDetAtmProcessedCount = 0
                    totalItem = 0
                    ' The bar's maximum is the number of debt-transfer bordereaux found.
                    ProgressBarInitialize(bordTrfDetAtmTotalCount)

                    ' Traitement de chaque bordereau de transfert
                    ' -------------------------------------------
                    For Each dr As DataRow In dt.Rows
                        totalItem += 1
                        Dim idBordTrfDetAtm As Integer = CInt(dr("ID_BordTrfAtm"))
                        ' Each transfer bordereau is loaded by id; like the other bordereaux, it
                        ' is recomputed with CalculerTotaux.
                        Dim loBordereauTransDetteAtm As BordereauTransDetteAtm = BordereauTransDetteAtm.Load(idBordTrfDetAtm)
                        StatusSetInfo(FormIcons.Processing, "Traitement du bordereau de transfert de dette ATM {0}", idBordTrfDetAtm)
                        ProgressBarSetValue(totalItem)
                        loBordereauTransDetteAtm.CalculerTotaux()

                        ' Force la modification du BVCo pour la mise à jour du timestamp
                        loBordereauTransDetteAtm.BilanCvo.ForceModified()

                        ' Only transfer bordereaux that validate and are dirty are saved and
                        ' counted.
                        If loBordereauTransDetteAtm.Validate() And loBordereauTransDetteAtm.IsDirty Then
                            If loBordereauTransDetteAtm.SaveToDatabase() Then
                                bordTrfDetAtmProcessedCount += 1
                            Else
                                ' Last jump to the shared error label; no other pass follows this
                                ' one.
                                GoTo LE_TRAITEMENT_SE_TERMINE_INOPINEMENT
                            End If
                        End If
                    Next
                    StatusClearInfo()
                    ProgressBarReset()
                End If

                ' Fin du programme
                ' ----------------
                UserMessage.MessageInformation(
                    "Fin de traitement",
                    "Le traitement s'est terminée avec succès. L'opération a mis à jour :" & Environment.NewLine &
                    "-> {0} cotisations sur {1}." & Environment.NewLine &
                    "-> {2} factures sur {3}." & Environment.NewLine &
                    "-> {4} bordereau sur {5}." & Environment.NewLine &
                    "-> {6} bordereau ATM sur {7}." & Environment.NewLine &
                    "-> {8} bordereau transfert ATM sur {9}.",
                    cotProcessedCount, cotTotalCount,
                    factProcessedCount, factTotalCount,
                    bordProcessedCount, bordTotalCount,
                    bordAtmProcessedCount, bordAtmTotalCount,
                    bordTrfDetAtmProcessedCount, bordTrfDetAtmTotalCount
                    )
                ' Leaves the Sub after the summary so execution never falls into the error label
                ' below.
                Return

' Reached only by GoTo from a failed save; it resets the status bar and progress bar that the
' interrupted loop left populated.
LE_TRAITEMENT_SE_TERMINE_INOPINEMENT:
                StatusClearInfo()
                ProgressBarReset()
                ' The critical message gives no counts and does not say which pass failed.
                UserMessage.MessageCritical(
                    "Fin de traitement",
                    "Une erreur s'est produite dans le traitement.")
            End Using
        End Sub

        ''' <summary>
        ''' Recalculates the totals of factures whose Statut starts with "D", after a single
        ''' confirmation. Factures that change and validate are saved, and the first failed save
        ''' stops the run.
        ''' </summary>
        Private Sub Traitement18()
            Using db As Lordaren.Core.Data.NewLordarenDataWorker = Data.NewInterServicesDataWorker.NewInstance()
                Dim dt As DataTable = Nothing
                Dim totalItem As Integer

                ' ----------- FACTURES --------------------------------
                Dim factTotalCount As Integer = 0
                ' factProcessedCount counts only saved factures; factTotalCount is the number of
                ' rows selected by the LIKE 'D%' filter.
                Dim factProcessedCount As Integer = 0

                ' Lancement du programme
                ' ----------------------
                If UserMessage.MessageQuestion(MessageQuestionType.OuiNon, "QUESTION", "Voulez-vous recalculer le statut des cotisations transférées à l'ATM ?") = UserMessageResponse.Yes Then

                    ' Récupération de la liste des identifiants
                    ' -----------------------------------------
                    dt = db.GetDataTable(AddressOf HandleBaseFormEvents, CommandType.Text, "SELECT IdFacture FROM dbo.FAC_FACTURE WHERE Statut like 'D%';")
                    ' With no matching facture the loop does nothing and the summary reports 0 sur
                    ' 0.
                    factTotalCount = dt.Rows.Count
                    factProcessedCount = 0
                    totalItem = 0
                    ' The bar's maximum is the number of matching factures; totalItem gives a
                    ' 1-based position.
                    ProgressBarInitialize(factTotalCount)

                    ' Traitement de chaque facutre
                    ' -------------------------------
                    For Each dr As DataRow In dt.Rows
                        totalItem += 1
                        Dim idFact As Integer = CInt(dr("IdFacture"))
                        ' Unlike Traitement16, no forced BilanCvo modification and no Observations
                        ' round trip are done here, so only factures whose recalculation actually
                        ' changes them become dirty.
                        Dim loFact As Facture = Facture.Load(idFact)
                        StatusSetInfo(FormIcons.Processing, "Traitement de la facture {0}", idFact)
                        ProgressBarSetValue(totalItem)
                        loFact.RecalculTotaux()

                        ' And evaluates both sides; invalid or unchanged factures are skipped
                        ' without counting them.
                        If loFact.Validate() And loFact.IsDirty Then
                            If loFact.SaveToDatabase() Then
                                factProcessedCount += 1
                            Else
                                ' The jump target is inside the same If block, so the error path
                                ' is only reachable once the user has confirmed.
                                GoTo LE_TRAITEMENT_SE_TERMINE_INOPINEMENT
                            End If
                        End If
                    Next
                    StatusClearInfo()
                    ProgressBarReset()

                    ' Fin du programme
                    ' ----------------
                    UserMessage.MessageInformation(
                        "Fin de traitement",
                        "Le traitement s'est terminée avec succès. L'opération a mis à jour :" & Environment.NewLine &
                        "-> {0} factures sur {1}.",
                        factProcessedCount, factTotalCount
                        )
                    ' Returns before the error label so a successful run does not also show the
                    ' critical message.
                    Return

' Error path for a failed save: clears the progress display, then reports a generic failure.
LE_TRAITEMENT_SE_TERMINE_INOPINEMENT:
                    StatusClearInfo()
                    ProgressBarReset()
                    UserMessage.MessageCritical(
                        "Fin de traitement",
                        "Une erreur s'est produite dans le traitement.")
                End If
            End Using
        End Sub

        ''' <summary>
        ''' Traitement des autorisations de prélèvement automatique qui ont comme code organisme de collecte la CARAE.
        ''' </summary>
        Private Sub Traitement19()
            ' The switch-over pass only runs when the check pass returns True, i.e. every active
            ' CARAE authorisation was consistent and the check's saves succeeded. The final
            ' message appears only when both passes return True.
            If Traitement19_VerfificationAdhPrelActives() Then
                If Traitement19_BasculementAdhPrelActives() Then
                    UserMessage.MessageInformation("Fin de maintenance", "L'opération de maintenance est terminée")
                End If
            End If
        End Sub

        ''' <summary>
        ''' Traitement des autorisations de prélèvement automatique qui ont comme code organisme de collecte la CARAE.
        ''' </summary>
        Private Function Traitement19_VerfificationAdhPrelActives() As Boolean
            ' Starts False and becomes True only after the save succeeds; both abort paths jump
            ' past the assignment.
            Dim ok As Boolean = False
            ' The early Return sits inside the Using block, so the worker is disposed when the
            ' function returns.
            Using db As Lordaren.Core.Data.NewLordarenDataWorker = Data.NewInterServicesDataWorker.NewInstance()
                ' ----------- RECHERCHE DES AUTORISATIONS CARAE ACTIVES --------------------------------
                CursorSetHourglass()
                StatusSetInfo(FormIcons.Processing, "Recherche des autorisations de prélèvement actives pour CARAE")
                ' Selects CARAE authorisations that are still open (no DtFinAutorisation); this
                ' pass only checks and closes them.
                Dim dt As DataTable = db.GetDataTable(AddressOf HandleBaseFormEvents, CommandType.Text, "SELECT * FROM dbo.FAC_ADH_PREL_AUTO WHERE ((DtFinAutorisation IS NULL) AND (CdOrganisme='CARAE'))")
                Dim collAdhPrelAutoCarae As AdhesionPrelAutoCollection = AdhesionPrelAutoCollection.NewInstance()
                ' The collection is filled from the query result, so later edits to its entries
                ' are written back by the collection's SaveToDatabase.
                collAdhPrelAutoCarae.Fill(True, dt)

                ' ----------- VERIFICATION DES AUTORISATIONS PRESENTES --------------------------------
                StatusSetInfo(FormIcons.Processing, "Vérification des autorisations de prélèvement actives pour CARAE")
                ProgressBarInitialize(collAdhPrelAutoCarae.Count)
                ' i starts at 1, so after each entry the bar value equals the number of entries
                ' handled.
                Dim i As Integer = 1
                For Each entry As AdhesionPrelAuto In collAdhPrelAutoCarae
                    ' Each authorisation is checked against its tiers' end-of-activity date; tiers
                    ' without that date leave the authorisation untouched.
                    Dim t As Tiers = entry.Tiers
                    If t.DateFinActivite <> Nothing Then
                        ' If the authorisation started before the tiers stopped its activity, it
                        ' is closed at that end date. For example, an authorisation starting
                        ' before a tiers end date gets DateFinAutorisation set to that end date.
                        If entry.DateDebutAutorisation < t.DateFinActivite Then
                            entry.DateFinAutorisation = t.DateFinActivite
                        Else
                            ' An authorisation starting on or after the tiers' end of activity
                            ' cannot be closed consistently. The whole run stops so the user can
                            ' correct it by hand, and no change from this pass is saved.
                            UserMessage.MessageCritical("Autorisation de prélèvement à rectifier manuellement", "Le cheptel {0} comporte des autorisations de prélèvement incohérentes qu'il faut corriger manuellement avant de poursuivre.", entry.FormattedNumeroTiers)
                            ' Skips the save below, so closures already applied in memory to
                            ' earlier entries are discarded along with the collection.
                            GoTo LE_PROGRAMME_S_EST_TERMINE_INOPINEMENT
                        End If
                    End If
                    ProgressBarSetValue(i)
                    i += 1
                Next
                ProgressBarReset()
                StatusSetInfo(FormIcons.Disquette, "Validation des mises à jour détectées")
                ' Every closure is written in one collection save, only after the loop has checked
                ' all entries.
                If Not collAdhPrelAutoCarae.SaveToDatabase() Then
                    UserMessage.MessageCritical("Erreur de sauvegarde",
                                                "Une erreur s'est produite lors de la sauvegarde. Le processus de maintenance va s'arrêter.")
                    GoTo LE_PROGRAMME_S_EST_TERMINE_INOPINEMENT
                End If
                ok = True
' Shared exit point for success and both failures: the status display and cursor are always
' restored, and ok tells the caller which case occurred.
LE_PROGRAMME_S_EST_TERMINE_INOPINEMENT:
                Me.ResetAllStatusInfo()
                CursorSetDefaut()
                Return ok
            End Using
        End Function

        ''' <summary>
        ''' Traitement des autorisations de prélèvement automatique qui ont comme code organisme de collecte la CARAE.
        ''' </summary>
        Private Function Traitement19_BasculementAdhPrelActives() As Boolean
            ' Returns True only when both collections are saved; any failure returns False and the
            ' caller shows no completion message.
            Dim ok As Boolean = False
            Using db As Lordaren.Core.Data.NewLordarenDataWorker = Data.NewInterServicesDataWorker.NewInstance()
                ' ----------- RECHERCHE DES AUTORISATIONS CARAE ACTIVES --------------------------------
                CursorSetHourglass()
                StatusSetInfo(FormIcons.Processing, "Recherche des autorisations de prélèvement actives pour CARAE")
                ' Same filter as the check pass. Authorisations closed by that pass now have a
                ' DtFinAutorisation and are no longer selected.
                Dim dt As DataTable = db.GetDataTable(AddressOf HandleBaseFormEvents, CommandType.Text, "SELECT * FROM dbo.FAC_ADH_PREL_AUTO WHERE (DtFinAutorisation IS NULL) AND (CdOrganisme='CARAE')")
                Dim collAdhPrelAutoCarae As AdhesionPrelAutoCollection = AdhesionPrelAutoCollection.NewInstance()
                collAdhPrelAutoCarae.Fill(True, dt)

                ' ----------- BASCULEMENT DES AUTORISATIONS --------------------------------
                StatusSetInfo(FormIcons.Processing, "Basculement des autorisations de prélèvement actives pour CARAE vers CAIAE")
                ' One progress step per CARAE authorisation, whether or not it produces a CAIAE
                ' copy.
                ProgressBarInitialize(collAdhPrelAutoCarae.Count)
                Dim i As Integer = 1
                ' Decides, per authorisation, whether a CAIAE copy is created; reset to True at
                ' the start of each iteration.
                Dim autorise As Boolean
                ' Holds the new CAIAE authorisations separately, so they are saved in a second
                ' step after the CARAE closures.
                Dim collAdhPrelAutoCaiae As AdhesionPrelAutoCollection = AdhesionPrelAutoCollection.NewInstance()
                For Each carae As AdhesionPrelAuto In collAdhPrelAutoCarae
                    autorise = True
                    Dim t As Tiers = carae.Tiers
                    ' A tiers still active has its CARAE authorisation closed at the fixed cut-off
                    ' date and keeps autorise True, so a CAIAE copy is attempted.
                    If t.DateFinActivite = Nothing Then
                        carae.DateFinAutorisation = New DateOnly(2015, 12, 31)
                    Else
                        ' A tiers whose activity ended before the cut-off has its authorisation
                        ' closed at that end date, and no CAIAE copy is created. A tiers ending on
                        ' or after the cut-off is closed at the cut-off and does get a copy.
                        If t.DateFinActivite < New DateOnly(2015, 12, 31) Then
                            carae.DateFinAutorisation = t.DateFinActivite
                            autorise = False
                        Else
                            carae.DateFinAutorisation = New DateOnly(2015, 12, 31)
                        End If
                    End If
                    If autorise Then
                        ' The copy needs a CAIAE category with the same CodeCategoriePrestation as
                        ' the CARAE one. When none exists, GetCategoriePrestation returns Nothing
                        ' and no copy is made, even though the CARAE authorisation is still
                        ' closed.
                        Dim cpNew As CategoriePrestation = CategoriePrestation.GetCategoriePrestation(Organisme.GetOrganisme("CAIAE"), carae.CodeCategoriePrestation)
                        If cpNew IsNot Nothing Then
                            ' The new authorisation keeps the same tiers number and copies the
                            ' bank details field by field, with a fixed observation marking it as
                            ' created by the transfer.
                            Dim caiae As New AdhesionPrelAuto(Organisme.GetOrganisme("CAIAE"), cpNew, carae.NumeroTiers) With {
                                .CodeBanque = carae.CodeBanque,
                                .CodeGuichet = carae.CodeGuichet,
                                .NumCompte = carae.NumCompte,
                                .CleRib = carae.CleRib,
                                .NomBanque = carae.NomBanque,
                                .Bic = carae.Bic,
                                .Observations = "Créé automatiquement par transfert de la CARA vers la CAIA."
                            }
                            ' The IBAN is derived from the copied bank details, so it must be
                            ' computed after the With initialiser has set them.
                            caiae.CalculeIban()

                            ' The start date is the later of the tiers' start of activity and the
                            ' CARAE authorisation's start date. Example: a tiers active earlier
                            ' than the authorisation start gives the authorisation start.
                            Dim dateDebutAutorisation As DateOnly = If(t.DateDebutActivite < carae.DateDebutAutorisation, carae.DateDebutAutorisation, t.DateDebutActivite)
                            ' That date is then raised to a fixed floor, so no copy starts before
                            ' it; a later date is kept as is.
                            If dateDebutAutorisation < New DateOnly(2015, 12, 1) Then
                                dateDebutAutorisation = New DateOnly(2015, 12, 1)
                            End If
                            caiae.DateDebutAutorisation = dateDebutAutorisation
                            ' The copy ends when the tiers' activity ends; for a tiers still
                            ' active this carries the tiers' empty end date.
                            caiae.DateFinAutorisation = t.DateFinActivite
                            collAdhPrelAutoCaiae.Add(caiae)
                        End If
                    End If
                    ProgressBarSetValue(i)
                    i += 1
                Next
                ProgressBarReset()
                StatusSetInfo(FormIcons.Disquette, "Validation des mises à jour détectées")
                ' CARAE closures are saved first; the CAIAE copies are only saved if that
                ' succeeds, because ElseIf is not evaluated after a failure.
                If Not collAdhPrelAutoCarae.SaveToDatabase() Then
                    UserMessage.MessageCritical("Erreur de sauvegarde",
                                                "Une erreur s'est produite lors de la sauvegarde. Le processus de maintenance va s'arrêter.")
                ElseIf Not collAdhPrelAutoCaiae.SaveToDatabase() Then
                    UserMessage.MessageCritical("Erreur de sauvegarde",
                                                "Une erreur s'est produite lors de la sauvegarde. Le processus de maintenance va s'arrêter.")
                Else
                    ok = True
                End If
                ' Runs on every outcome, since this function has no early jump: the status display
                ' and cursor are always restored.
                Me.ResetAllStatusInfo()
                CursorSetDefaut()
                Return ok
            End Using
        End Function

        ''' <summary>
        ''' Calls two helper methods on the shared data worker, then reprocesses every Octagri
        ''' facture and every facture with a 'Z' payment. Finally it empties FAC_MUSE_RESTE and
        ''' flags Muse titles for synchronisation. The closing message tells the user which steps to
        ''' run next.
        ''' </summary>
        Private Sub Traitement20()
            Using db As Lordaren.Core.Data.NewLordarenDataWorker = Data.NewInterServicesDataWorker.NewInstance()
                ' Both helpers receive the same worker and run before any bulk step, in this
                ' order.
                Traitement20_Facture_188282(db)
                Traitement20_CorrectionSixCotisation2021(db)

                ' Récupération de la liste des factures Octagri.
                ' ----------------------------------------------
                Dim dt As DataTable = db.GetDataTable(CommandType.Text, "SELECT IdFacture FROM dbo.FAC_FACTURE WHERE TypeFacture='O';")

                ' Traitement de chaque facture Octagri.
                ' ----------------------------------------------
                ProgressBarInitialize(dt.Rows.Count)
                ' 1-based counter; it is set to the position before ProgressBarSetValue, so the
                ' last facture puts the bar at its maximum.
                Dim i As Integer = 0
                For Each dr As DataRow In dt.Rows
                    i += 1
                    ProgressBarSetValue(i)
                    ' Each Octagri facture (TypeFacture='O') is handed to the helper by id through
                    ' the same worker.
                    Traitement20_TraiterFactureOctagri(db, CInt(dr("IdFacture")))
                Next

                ' Récupération de la liste des factures factures ISAGRI ATM dont les DLV ont été basculé telles
                ' que le montant à payé passe à 0€.
                ' ----------------------------------------------------------------------------------------------
                dt = db.GetDataTable(CommandType.Text, "SELECT DISTINCT CdFacture FROM dbo.FAC_PAIEMENT WHERE (CdTypePaiement='Z');")

                ' Traitement de chaque facture
                ' ----------------------------
                ProgressBarInitialize(dt.Rows.Count)
                ' The counter is reset for the second list because ProgressBarInitialize was just
                ' called with that list's size.
                i = 0
                For Each dr As DataRow In dt.Rows
                    i += 1
                    ProgressBarSetValue(i)
                    ' DISTINCT in the query gives one call per facture even when it has several
                    ' 'Z' payments.
                    Traitement20_FacturesPaiementZ(db, CInt(dr("CdFacture")))
                Next

                ' Etapes finales
                ' --------------
                StatusSetInfo(FormIcons.Processing, "Phase 4/5 - Finalisation ...")

                ' Vidage de la table des restes de Muse.
                ' --------------------------------------
                db.ExecuteNonQuery(CommandType.Text, "TRUNCATE TABLE dbo.FAC_MUSE_RESTE;")

                ' Marquage des titres avec restes à payer différents de 0 pour synchronisation dans Muse.
                ' ---------------------------------------------------------------------------------------
                db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_MUSE_TITRE SET IndicateurSynchroMuse=0 WHERE ResteAPayer<>0;")

                ' Marquage des titres Octagri pour synchronisation dans Muse.
                ' -----------------------------------------------------------
                db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_MUSE_TITRE SET IndicateurSynchroMuse=0 WHERE TypeFacture='O';")
            End Using

            ' Fin du programme
            ' ----------------
            ProgressBarReset()
            ' Runs after End Using, so the worker is already disposed when the user sees the final
            ' message.
            StatusClearInfo()
            UserMessage.MessageInformation(
                "Fin de maintenance",
                "L'opération de maintenance est terminée." & Environment.NewLine & Environment.NewLine & "Veuillez refaire une synchronisation des titres suivie d'un traitement du dernier état des restes avant de lancer la 2ème partie de ce traitement."
            )
        End Sub

#End Region

    End Class

End Namespace
