' The form runs a series of one-off maintenance procedures. Each one loads a set of business
' records, recomputes or adjusts them, and writes them back to the database while showing
' progress. Every procedure follows the same sequence: load the records, stop with a message if
' there are none, set the hourglass cursor, size the progress bar to the item count, then update
' the bar and status text for each item. After the loop it clears the status, resets the bar and
' shows a summary. A failed save usually ends the procedure right away, and items saved before it
' stay saved. Traitement11 runs five Boolean steps in a fixed order and stops at the first one
' that returns False.
Imports System.Windows.Forms
Imports Lordaren.Facturation.Objets
Imports Lordaren.Objets
Imports Lordaren.Facturation.Objets.Common
Imports GallaTor.Windows.Winforms
Imports GallaTor.Compta.Objets.References
Imports Lordaren.InterServices.Objets
Imports GallaTor.Compta.Objets.Donnees
Imports GallaTor.Data
Imports GallaTor.Objets.References
Imports GallaTor.Winforms.KryptonToolkit.Forms
Imports GallaTor.Extensions
Imports GallaTor.TimeDateHelpers
Imports Annee = GallaTor.Objets.References.Annee
Imports GallaTor.UI.Core

Namespace Forms.Maintenance
    Partial Public NotInheritable Class DiversTraitements
        Inherits BaseForm

#Region "Traitements"
        ''' <summary>
        ''' Goes through all invoices. Direct-debit invoices lose their recorded payments. Invoices
        ''' that have been put into billing get a payment due date two months after the billing
        ''' date. Totals are recomputed, and only invoices that actually changed are written back.
        ''' </summary>
        Private Sub Traitement5()
            Dim factures As FactureCollection
            Dim nb As Integer = 0
            Dim nbMaj As Integer = 0

            ' Loads every invoice and passes the form's event handler as the callback, like the
            ' other loads in this class.
            factures = FactureCollection.Load(AddressOf Me.HandleBaseFormEvents)

            ' A missing or empty collection only shows a warning; no cursor or progress state has
            ' been set at this point, so nothing needs resetting.
            If factures Is Nothing OrElse factures.Count = 0 Then
                UserMessage.MessageWarning("Fin de traitement", "Le traitement n'est pas possible car aucune facture n'a été trouvé.")
                Exit Sub
            End If

            Me.CursorSetHourglass()
            Me.ProgressBarInitialize(factures.Count)

            For Each facture As Facture In factures
                nb += 1
                Me.ProgressBarSetValue(nb)
                Me.StatusSetInfo(FormIcons.Import, "Traitement de la facture n°{0} en cours ....", facture.IdFacture)

                ' Only direct-debit invoices that have at least one payment are affected.
                ' DeleteAll removes the stored payments, and Clear then empties the in-memory list
                ' as well, so RecalculTotaux works from an empty payment list.
                If facture.EstPrelevement AndAlso facture.NombrePaiements > 0 Then
                    facture.Paiements.DeleteAll()
                    facture.Paiements.Clear()
                End If
                ' Uses month arithmetic rather than a day count. A billing date on the 15th gives
                ' a due date on the 15th two months later, and a billing date on the 31st of
                ' December lands on the last day of February.
                If facture.EstMiseFacturation Then facture.SetDateLimitePaiement(facture.DateMiseFacturation.AddMonths(2))
                facture.RecalculTotaux()
                ' Invoices left unchanged by the steps above are skipped, which keeps nbMaj equal
                ' to the number of invoices actually written.
                If Not facture.IsDirty Then Continue For

                ' Unlike the other procedures here, a failed save does not stop the loop; that
                ' invoice is simply not counted in nbMaj.
                If facture.SaveToDatabase() Then nbMaj += 1
            Next

            Me.StatusClearInfo()
            Me.ProgressBarReset()
            UserMessage.MessageInformation(
                "Fin de traitement",
                "La suppression de paiements par défaut des prélèvements automatiques s'est déroulée sans erreur." & Environment.NewLine &
                "L'opération a mise à jour " & nbMaj.ToNumberInvariantString & " factures.")
        End Sub

        ''' <summary>
        ''' Rebuilds the CVO balances for organisme "CRAEL" over 2009 and 2010 in four passes:
        ''' cotisations, bordereaux, ATM bordereaux with their detail lines, and ATM debt-transfer
        ''' bordereaux. Each pass recomputes totals and saves a BilanCvo only when it exists and
        ''' HasCvo is true. Any failed save aborts the whole procedure, so passes that already
        ''' finished keep their writes.
        ''' </summary>
        Private Sub Traitement6()
            Dim lstCotisations2009 As CotisationCollection = CotisationCollection.Load(Organisme.GetOrganisme("CRAEL"), New Annee(2009), True, AddressOf Me.HandleBaseFormEvents)
            Dim lstCotisations2010 As CotisationCollection = CotisationCollection.Load(Organisme.GetOrganisme("CRAEL"), New Annee(2010), True, AddressOf Me.HandleBaseFormEvents)

            ' Both years must have cotisations; 2009 is checked first, so when both are empty only
            ' the 2009 message appears.
            If lstCotisations2009 Is Nothing OrElse lstCotisations2009.Count = 0 Then
                UserMessage.MessageCritical("Fin de traitement", "Aucune cotisation 2009 n'a été trouvée.")
                Exit Sub
            ElseIf lstCotisations2010 Is Nothing OrElse lstCotisations2010.Count = 0 Then
                UserMessage.MessageCritical("Fin de traitement", "Aucune cotisation 2010 n'a été trouvée.")
                Exit Sub
            End If

            Dim lstBordereaux2009 As BordereauCollection
            Dim lstBordereaux2010 As BordereauCollection
            Dim lstBrodereauxAtm2009 As BordereauAtmCollection
            Dim lstBordereauxAtm2010 As BordereauAtmCollection

            Dim nb As Integer
            Dim nbBordereaux As Integer
            Dim nbBordereauxAtm As Integer
            Dim nbBordereauxTransDetteAtm As Integer
            Dim nbcvoCotisationMaj As Integer = 0
            Dim nbFactureCotisationMaj As Integer = 0
            Dim nbcvoBrodereauxMaj As Integer
            Dim nbcvoBrodereauxAtmMaj As Integer
            Dim nbcvoBrodereauxAtmDetailMaj As Integer
            Dim nbcvoDetailBrodereauxAtm As Integer
            Dim nbcvoDetailTransferDetteAtm As Integer

            Me.CursorSetHourglass()

            ' Merges the two years into one collection so that a single loop and a single progress
            ' range cover every cotisation.
            Dim lstAllCotisations As CotisationCollection = CotisationCollection.NewInstance(lstCotisations2009)
            lstAllCotisations.Fill(False, lstCotisations2010)

            Me.ProgressBarInitialize(lstAllCotisations.Count)

            For Each elem As Cotisation In lstAllCotisations

                'Maintenance Cotisations
                nb += 1
                Me.ProgressBarSetValue(nb)
                Me.StatusSetInfo(FormIcons.Import, "Traitement de la cotisation n°{0} en cours ....", elem.IdComplementCotisation)

                ' LockRegenererFacture is called on each cotisation before its totals are
                ' recalculated; keep this order when changing the loop.
                elem.LockRegenererFacture()
                elem.RecalculTotaux()
                If elem.BilanCvo IsNot Nothing AndAlso elem.BilanCvo.HasCvo Then
                    If elem.BilanCvo.SaveToDatabase Then
                        nbcvoCotisationMaj += 1
                        ' The linked invoice's balance is only looked at after the cotisation's
                        ' own balance saved successfully. As a result, nbFactureCotisationMaj can
                        ' never exceed nbcvoCotisationMaj.
                        If elem.Facture IsNot Nothing AndAlso elem.Facture.BilanCvo IsNot Nothing AndAlso elem.Facture.BilanCvo.HasCvo Then
                            If elem.Facture.BilanCvo.SaveToDatabase Then
                                nbFactureCotisationMaj += 1
                            Else
                                ' On a failed save the status text and progress bar are cleared
                                ' before the message is shown, because the procedure ends here.
                                Me.StatusClearInfo()
                                Me.ProgressBarReset()
                                UserMessage.MessageCritical(
                                    "Fin de traitement",
                                    "Une erreur s'est produite dans le traitement.")
                                Exit Sub
                            End If
                        End If
                    Else
                        Me.StatusClearInfo()
                        Me.ProgressBarReset()
                        UserMessage.MessageCritical(
                            "Fin de traitement",
                            "Une erreur s'est produite dans le traitement.")
                        Exit Sub
                    End If
                End If
            Next

            ' Bordereaux are loaded only after the cotisation pass is complete. No empty check is
            ' made; an empty merged collection simply skips the loop.
            lstBordereaux2009 = BordereauCollection.Load(New Annee(2009), Organisme.GetOrganisme("CRAEL"), True, AddressOf Me.HandleBaseFormEvents)
            lstBordereaux2010 = BordereauCollection.Load(New Annee(2010), Organisme.GetOrganisme("CRAEL"), True, AddressOf Me.HandleBaseFormEvents)

            Dim lstAllBordereaux As BordereauCollection

            ' The progress bar is re-initialised for each pass, so it restarts from zero at the
            ' start of each pass.
            nbcvoBrodereauxMaj = 0
            Me.CursorSetHourglass()
            lstAllBordereaux = BordereauCollection.NewInstance(lstBordereaux2009)
            lstAllBordereaux.Fill(False, lstBordereaux2010)
            Me.ProgressBarInitialize(lstAllBordereaux.Count)
            For Each bordereau As Bordereau In lstAllBordereaux
                ' Totals are recalculated for every bordereau, whether or not it has a CVO
                ' balance. Only the balance, not the bordereau itself, is saved.
                bordereau.CalculerTotaux()

                nbBordereaux += 1
                Me.ProgressBarSetValue(nbBordereaux)
                Me.StatusSetInfo(FormIcons.Import, "Traitement du bordereau {0} en cours ....", bordereau.LibelleNumeroBordereauComplet)

                If bordereau.BilanCvo IsNot Nothing AndAlso bordereau.BilanCvo.HasCvo Then
                    If bordereau.BilanCvo.SaveToDatabase Then
                        nbcvoBrodereauxMaj += 1
                    Else
                        Me.StatusClearInfo()
                        Me.ProgressBarReset()
                        UserMessage.MessageCritical(
                            "Fin de traitement",
                            "Une erreur s'est produite dans le traitement.")
                        Exit Sub
                    End If
                End If
            Next

            ' ATM bordereaux for the same two years and organisme are merged the same way as the
            ' cotisations and bordereaux.
            lstBrodereauxAtm2009 = BordereauAtmCollection.Load(New Annee(2009), Organisme.GetOrganisme("CRAEL"), AddressOf Me.HandleBaseFormEvents)
            lstBordereauxAtm2010 = BordereauAtmCollection.Load(New Annee(2010), Organisme.GetOrganisme("CRAEL"), AddressOf Me.HandleBaseFormEvents)

            Dim lstAllBordereauxAtm As BordereauAtmCollection

            nbcvoBrodereauxAtmMaj = 0
            nbcvoDetailBrodereauxAtm = 0
            Me.CursorSetHourglass()
            lstAllBordereauxAtm = BordereauAtmCollection.NewInstance(lstBrodereauxAtm2009)
            lstAllBordereauxAtm.Fill(False, lstBordereauxAtm2010)
            Me.ProgressBarInitialize(lstAllBordereauxAtm.Count)
            For Each bordereau As BordereauAtm In lstAllBordereauxAtm

                nbBordereauxAtm += 1
                Me.ProgressBarSetValue(nbBordereauxAtm)
                Me.StatusSetInfo(FormIcons.Import, "Traitement du bordereau de reversement ATM {0} en cours ....", bordereau.LibelleNumeroBordereauAtmComplet)

                ' Recomputes totals before the balance check, so HasCvo reflects the fresh totals.
                bordereau.CalculerTotaux()
                If bordereau.BilanCvo IsNot Nothing AndAlso bordereau.BilanCvo.HasCvo Then
                    If bordereau.BilanCvo.SaveToDatabase Then
                        nbcvoBrodereauxAtmMaj += 1

                        'maintenance des détails
                        If bordereau.Details IsNot Nothing Then
                            For Each ligne As BordereauAtmDetail In bordereau.Details
                                nbcvoBrodereauxAtmDetailMaj += 1
                                If ligne.BilanCvo IsNot Nothing AndAlso ligne.BilanCvo.HasCvo Then
                                    If ligne.BilanCvo.SaveToDatabase Then
                                        nbcvoDetailBrodereauxAtm += 1
                                    Else
                                        Me.StatusClearInfo()
                                        Me.ProgressBarReset()
                                        UserMessage.MessageCritical(
                                        "Fin de traitement",
                                        "Une erreur s'est produite dans le traitement.")
                                        Exit Sub
                                    End If
                                End If
                            Next
                        End If
                    Else
                        Me.StatusClearInfo()
                        Me.ProgressBarReset()
                        UserMessage.MessageCritical(
                            "Fin de traitement",
                            "Une erreur s'est produite dans le traitement.")
                        Exit Sub
                    End If
                End If
            Next

            ' The bar and status are reset between the ATM pass and the debt-transfer pass.
            Me.StatusClearInfo()
            Me.ProgressBarReset()

            ' No year is passed for debt-transfer bordereaux, so this pass is not limited to 2009
            ' and 2010 like the others.
            Dim lstBrodereauxTransDetteAtm As BordereauTransDetteAtmCollection = BordereauTransDetteAtmCollection.Load(Organisme.GetOrganisme("CRAEL"), AddressOf Me.HandleBaseFormEvents)
            Dim lstAllBordereauxTransDetteAtm As BordereauTransDetteAtmCollection
            nbcvoDetailTransferDetteAtm = 0
            Me.CursorSetHourglass()
            ' The loaded collection is wrapped through NewInstance, as in the other passes, before
            ' it is iterated.
            lstAllBordereauxTransDetteAtm = BordereauTransDetteAtmCollection.NewInstance(lstBrodereauxTransDetteAtm)
            Me.ProgressBarInitialize(lstAllBordereauxTransDetteAtm.Count)
            For Each bordereauTrans As BordereauTransDetteAtm In lstAllBordereauxTransDetteAtm
                nbBordereauxTransDetteAtm += 1
                Me.ProgressBarSetValue(nbBordereauxTransDetteAtm)
                Me.StatusSetInfo(
                    FormIcons.Import,
                    "Traitement du bordereau de transfert de dettes ATM {0} en cours ....",
                    bordereauTrans.LibellePiece)

                ' Totals are recalculated before the balance test, as in the other passes.
                bordereauTrans.CalculerTotaux()

                If bordereauTrans.BilanCvo IsNot Nothing AndAlso bordereauTrans.BilanCvo.HasCvo Then
                    If bordereauTrans.BilanCvo.SaveToDatabase Then
                        nbcvoDetailTransferDetteAtm += 1
                    Else
                        Me.StatusClearInfo()
                        Me.ProgressBarReset()
                        UserMessage.MessageCritical(
                            "Fin de traitement",
                            "Une erreur s'est produite dans le traitement.")
                        Exit Sub
                    End If
                End If
            Next

            Me.StatusClearInfo()
            Me.ProgressBarReset()
            ' In the summary, {2} is the combined cotisation count for both years. {8} is the
            ' number of detail lines visited, shown against {7}, the number whose balances were
            ' saved.
            UserMessage.MessageInformation(
                "Fin de traitement",
                "Le traitement s'est terminée avec succès." & Environment.NewLine &
                "L'opération a mis à jour ou créé {0} bilans C.V.O et {1} bilans C.V.O (Facture) sur un total de {2} cotisations." & Environment.NewLine &
                "L'opération a mis à jour ou créé {3} bilans C.V.O sur un total de {4} bordereaux." & Environment.NewLine &
                "L'opération a mis à jour ou créé {5} bilans C.V.O sur un total de {6} reversements ATM." & Environment.NewLine &
                "L'opération a mis à jour ou créé {7} bilans C.V.O sur un total de {8} détails de reversements ATM." & Environment.NewLine &
                "L'opération a mis à jour ou créé {9} bilans C.V.O sur un total de {10} transferts de dettes ATM.",
                nbcvoCotisationMaj, nbFactureCotisationMaj, nb, nbcvoBrodereauxMaj, nbBordereaux,
                nbcvoBrodereauxAtmMaj, nbBordereauxAtm, nbcvoDetailBrodereauxAtm, nbcvoBrodereauxAtmDetailMaj,
                nbcvoDetailTransferDetteAtm, nbBordereauxTransDetteAtm)
        End Sub

        ''' <summary>
        ''' Recomputes the IBAN on every direct-debit authorisation and saves each one that then
        ''' passes validation. The first failed save ends the run.
        ''' </summary>
        Private Sub Traitement7()
            ' The False argument is the same flag used by the other collection loads in this
            ' class; Traitement9 loads the authorisations the same way.
            Dim adhPraelAutos As AdhesionPrelAutoCollection = AdhesionPrelAutoCollection.Load(False, AddressOf Me.HandleBaseFormEvents)
            Dim nb As Integer

            If adhPraelAutos Is Nothing OrElse adhPraelAutos.Count = 0 Then
                UserMessage.MessageCritical("Fin de traitement", "Aucune autorisation de prélèvement n'a été trouvée.")
                Exit Sub
            End If

            Me.CursorSetHourglass()
            Me.ProgressBarInitialize(adhPraelAutos.Count)

            Dim nbMaj As Integer = 0
            For Each adhPraelAuto As AdhesionPrelAuto In adhPraelAutos
                nb += 1
                Me.ProgressBarSetValue(nb)
                Me.StatusSetInfo(FormIcons.Processing, "Traitement de l'autorisation n°{0} en cours ....", adhPraelAuto.IdAdhesion)

                ' The IBAN is recomputed before validation, so validation checks the new value.
                adhPraelAuto.CalculeIban()

                ' An authorisation that fails validation is skipped silently. It still counts in
                ' the total shown but not in nbMaj.
                If Not adhPraelAuto.Validate() Then Continue For
                If Not adhPraelAuto.SaveToDatabase Then
                    Me.StatusClearInfo()
                    Me.ProgressBarReset()
                    UserMessage.MessageCritical("Fin de traitement", "Une erreur s'est produite dans le traitement.")
                    Exit Sub
                End If
                ' nbMaj counts only successful saves. Every saved authorisation is written, even
                ' if CalculeIban left it unchanged.
                nbMaj += 1
            Next

            Me.StatusClearInfo()
            Me.ProgressBarReset()
            UserMessage.MessageInformation(
                "Fin de traitement", "Le traitement s'est terminée avec succès." & Environment.NewLine &
                "L'opération a mis à jour {0} autorisations sur {1}.",
                nbMaj, adhPraelAutos.Count)
        End Sub

        ''' <summary>
        ''' Recalculates the totals of every bordereau and saves each valid one, with no check for
        ''' changes. The first failed save stops the run.
        ''' </summary>
        Private Sub Traitement8()
            Dim bordereaux As BordereauCollection = BordereauCollection.Load(False, AddressOf Me.HandleBaseFormEvents)
            Dim nb As Integer

            If bordereaux Is Nothing OrElse bordereaux.Count = 0 Then
                UserMessage.MessageCritical("Fin de traitement", "Aucun bordereau n'a été trouvé.")
                Exit Sub
            End If

            Me.CursorSetHourglass()
            Me.ProgressBarInitialize(bordereaux.Count)

            Dim nbMaj As Integer = 0
            For Each bordereau As Bordereau In bordereaux
                nb += 1
                Me.ProgressBarSetValue(nb)
                Me.StatusSetInfo(FormIcons.Processing, "Traitement du bordereau n°{0} en cours ....", bordereau.IdBordereau)

                ' Totals are computed before Validate, so validation sees the recalculated
                ' amounts.
                bordereau.CalculerTotaux()

                ' Invalid bordereaux are skipped without a message and are not counted in nbMaj,
                ' but they still count in the total reported.
                If Not bordereau.Validate() Then Continue For
                If Not bordereau.SaveToDatabase Then
                    Me.StatusClearInfo()
                    Me.ProgressBarReset()
                    UserMessage.MessageCritical("Fin de traitement", "Une erreur s'est produite dans le traitement.")
                    Exit Sub
                End If
                nbMaj += 1
            Next

            Me.StatusClearInfo()
            Me.ProgressBarReset()
            UserMessage.MessageInformation(
                "Fin de traitement", "Le traitement s'est terminée avec succès." & Environment.NewLine &
                "L'opération a mis à jour {0} bordereaux sur {1}.",
                nbMaj, bordereaux.Count)
        End Sub

        ''' <summary>
        ''' Moves authorisation start and end dates that lie in the future back by one year. The
        ''' changed records are collected and saved together in a single call at the end.
        ''' </summary>
        Private Sub Traitement9()
            Dim adhPrelAutos As AdhesionPrelAutoCollection = AdhesionPrelAutoCollection.Load(False, AddressOf Me.HandleBaseFormEvents)

            If adhPrelAutos Is Nothing OrElse adhPrelAutos.Count = 0 Then
                UserMessage.MessageCritical("Fin de traitement", "Aucune autorisation de prélèvement n'a été trouvée.")
                Exit Sub
            End If

            Me.CursorSetHourglass()
            Me.ProgressBarInitialize(adhPrelAutos.Count)

            Dim nb As Integer

            ' lst receives only the modified authorisations; the full collection is never saved.
            Dim lst As AdhesionPrelAutoCollection = AdhesionPrelAutoCollection.NewInstance
            For Each adhPrelAuto As AdhesionPrelAuto In adhPrelAutos
                nb += 1
                Me.ProgressBarSetValue(nb)
                Me.StatusSetInfo(FormIcons.Import, "Traitement de l'autorisation n°{0} en cours ....", adhPrelAuto.IdAdhesion)

                ' The shift is applied once only. A start date eight months ahead becomes four
                ' months in the past, but one eighteen months ahead stays six months in the
                ' future.
                If adhPrelAuto.DateDebutAutorisation > DateOnlyHelper.Now Then adhPrelAuto.DateDebutAutorisation = adhPrelAuto.DateDebutAutorisation.AddYears(-1)
                ' An end date equal to Nothing (the default date, meaning unset) is left alone;
                ' only a set end date in the future is moved back.
                If adhPrelAuto.DateFinAutorisation <> Nothing AndAlso adhPrelAuto.DateFinAutorisation > DateOnlyHelper.Now Then adhPrelAuto.DateFinAutorisation = adhPrelAuto.DateFinAutorisation.AddYears(-1)
                ' IsDirty picks up only records where one of the two assignments above took place.
                If adhPrelAuto.IsDirty Then lst.Add(adhPrelAuto)
            Next

            ' One batch save decides the outcome. On success the message reports lst.Count as the
            ' number updated; on failure no partial count is reported.
            If lst.SaveToDatabase() Then
                Me.StatusClearInfo()
                Me.ProgressBarReset()
                UserMessage.MessageInformation(
                    "Fin de traitement", "Le traitement s'est terminée avec succès." & Environment.NewLine &
                    "L'opération a mis à jour {0} autorisations sur les {1} autorisations existantes.",
                    lst.Count, adhPrelAutos.Count)
            Else
                Me.StatusClearInfo()
                Me.ProgressBarReset()
                UserMessage.MessageCritical("Fin de traitement", "Une erreur s'est produite dans le traitement.")
            End If
        End Sub

        ''' <summary>
        ''' Marks bordereaux as cashed in accounting, stamping them with the current time and the
        ''' user "[Initialisation]". Only bordereaux that meet three conditions are touched: they
        ''' have already been sent to the accounting file, they are not of type "V", and their
        ''' organisme used the Muse accounting option at their emission date.
        ''' </summary>
        Private Sub Traitement10()
            Dim bordereaux As BordereauCollection = BordereauCollection.Load(False, AddressOf Me.HandleBaseFormEvents)
            Dim nb As Integer

            If bordereaux Is Nothing OrElse bordereaux.Count = 0 Then
                UserMessage.MessageCritical("Fin de traitement", "Aucun bordereau n'a été trouvé.")
                Exit Sub
            End If

            Me.CursorSetHourglass()
            Me.ProgressBarInitialize(bordereaux.Count)

            Dim nbMaj As Integer = 0
            For Each bordereau As Bordereau In bordereaux
                nb += 1
                Me.ProgressBarSetValue(nb)
                Me.StatusSetInfo(FormIcons.Processing, "Traitement du bordereau n°{0} en cours ....", bordereau.IdBordereau)

                ' The options are read for the bordereau's emission date, so the option in force
                ' at that date, not the current one, decides inclusion. An unset
                ' DateEnvoiFichierCompta (Nothing) excludes the bordereau.
                If bordereau.DateEnvoiFichierCompta <> Nothing AndAlso bordereau.TypeBordereau <> "V" AndAlso bordereau.Organisme.GetOptions(bordereau.DateEmission).EstComptabiliteMuse Then
                    ' DateTime.Now includes the time of day, so every bordereau handled in one run
                    ' gets a slightly different timestamp.
                    bordereau.DateEncaissementCompta = DateTime.Now
                    bordereau.UserEncaissementCompta = "[Initialisation]"

                    ' A bordereau that fails validation keeps the new values in memory but is not
                    ' saved or counted.
                    If Not bordereau.Validate() Then Continue For
                    If Not bordereau.SaveToDatabase Then
                        Me.StatusClearInfo()
                        Me.ProgressBarReset()
                        UserMessage.MessageCritical("Fin de traitement", "Une erreur s'est produite dans le traitement.")
                        Exit Sub
                    End If
                    nbMaj += 1
                End If
            Next

            Me.StatusClearInfo()
            Me.ProgressBarReset()
            UserMessage.MessageInformation(
                "Fin de traitement", "Le traitement s'est terminée avec succès." & Environment.NewLine &
                "L'opération a mis à jour {0} bordereaux sur {1}.",
                nbMaj, bordereaux.Count)
        End Sub

        ''' <summary>
        ''' Asks for confirmation, then runs five maintenance steps in order. Each step returns a
        ''' Boolean, and the first False ends the procedure without the final message.
        ''' </summary>
        Private Sub Traitement11()
            Select Case UserMessage.MessageQuestion(
                    MessageQuestionType.YesNo, "Mise à jour des référentiel d'édition",
                    "Avez-vous mis à jour les référentiels d'édition avant de poursuivre ?")
                ' Only an explicit No cancels; any other response carries on with the steps.
                Case UserMessageResponse.No
                    Exit Sub
            End Select

            ' The order matters because each step runs only after the previous ones succeeded.
            ' Missing IBANs are recomputed before the active authorisations are checked and
            ' switched over, the temporary BIC is removed after that, and active orders come last.
            If Not Traitement11_RecalculIbanManquants() Then Exit Sub
            If Not Traitement11_VerfificationAdhPrelActives() Then Exit Sub
            If Not Traitement11_BasculementAdhPrelActives() Then Exit Sub
            If Not Traitement11_EnleveBicTemporaire() Then Exit Sub
            ' Nothing is passed as the argument to the last step.
            If Not Traitement11_BasculementCommandesActives(Nothing) Then Exit Sub

            UserMessage.MessageInformation("Fin de maintenance", "L'opération de maintenance est terminée")
        End Sub
#End Region

    End Class
End Namespace
