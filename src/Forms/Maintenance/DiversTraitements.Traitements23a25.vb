' Runs maintenance jobs on the billing data from the DiversTraitements form. Traitement23 reloads
' every invoice of type 'O', recalculates its totals and saves only those that validate and have
' changed, reporting progress on the form's status bar and progress bar. Traitement24 and
' Traitement25 open one transaction and split the bovine ('BO') and ovine/caprine ('OC')
' contribution types of the CAIAE organisme. They commit only when every split returns True and
' roll back otherwise. A split creates a CIE twin of the type that holds its CVO articles, clones
' each contribution and its invoice onto that twin, clears the CVO data from the original, and
' records both types in FAC_MAINTENANCE so that a later run skips them.
Imports GallaTor.Extensions
Imports GallaTor.UI.Core
Imports Lordaren.Core.Data
Imports Lordaren.Data
Imports Lordaren.InterServices.Objets
Imports Lordaren.Facturation.Constantes
Imports Lordaren.Facturation.Objets
Imports Lordaren.Legacy.Facturation.Core.VB
Imports Lordaren.Legacy.Facturation.Core.VB.DAO_Facturation_Adhesion
Imports Lordaren.Legacy.Facturation.Core.VB.DAO_Facturation_Biens
Imports Lordaren.Legacy.Facturation.Core.VB.DAO_Facturation_Demandes
Imports Lordaren.Legacy.Facturation.Core.VB.DAO_Facturation_DroitsDemandes
Imports Lordaren.Legacy.Facturation.Core.VB.DAO_Facturation_Factures
Imports Lordaren.Legacy.Facturation.Core.VB.DAO_Facturation_Factures.LiaisonsCotisationFacture_DAO
Imports Microsoft.Data.SqlClient

Namespace Forms.Maintenance
Partial Public NotInheritable Class DiversTraitements
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

#Region "Menu Traitement Financier"

    ''' <summary>
    ''' Recalcul du statut de toutes les factures contenant des articles avec un rattachement octagri.
    ''' </summary>
    Private Sub Traitement23()
        Dim nbFactures = 0
        Dim nbFacturesTraites = 0
        Dim dtFactures As DataTable = Nothing

        ' The worker is opened before the confirmation question. If the user declines, Exit Sub
        ' leaves the block, and the worker is still disposed at End Using.
        Using db = NewInterServicesDataWorker.NewInstance
            If UserMessage.MessageQuestion(MessageQuestionType.YesNo, "QUESTION", "Voulez-vous recalculer le statut de toutes les factures de type 'Octagri' ?") <> UserMessageResponse.Yes Then
                Exit Sub
            End If

            ' Only IdFacture is read here, and each invoice is then loaded in full one at a time.
            ' The row count sets the range of the progress bar.
            dtFactures = db.GetDataTable(AddressOf HandleBaseFormEvents, CommandType.Text, "SELECT IdFacture FROM dbo.FAC_FACTURE WHERE TypeFacture='O';")
            nbFactures = dtFactures.Rows.Count

            nbFacturesTraites = 0
            Dim numFacture = 0

            ProgressBarInitialize(nbFactures)

            For Each dr As DataRow In dtFactures.Rows
                numFacture += 1

                Dim idFacture = CInt(dr("IdFacture"))
                Dim facture = Lordaren.Facturation.Objets.Facture.Load(idFacture)

                StatusSetInfo(FormIcons.Processing, "Traitement de la facture {0}", idFacture)
                ProgressBarSetValue(numFacture)

                facture.RecalculTotaux()

                ' And (not AndAlso) evaluates both sides, so Validate runs on every invoice, even
                ' one the recalculation left unchanged. Only invoices that validate and are dirty
                ' are saved and counted; for example, 120 invoices of which 7 changed gives a
                ' report of 7 sur 120.
                If facture.Validate() And facture.IsDirty Then
                    ' A failed save stops the loop at once. No transaction is opened here, so the
                    ' invoices saved before it stay saved.
                    If Not facture.SaveToDatabase() Then GoTo ErreurTraitement
                    nbFacturesTraites += 1
                End If
            Next

            StatusClearInfo()
            ProgressBarReset()

            UserMessage.MessageInformation("Fin de traitement",
                                           "Le traitement s'est termin�e avec succ�s. L'op�ration a mis � jour :" & Environment.NewLine &
                                           "-> {0} factures sur {1}.",
                                           nbFacturesTraites, nbFactures)
            Exit Sub

' Reached only from a failed save. It resets the status and progress bars in the same way as the
' success path, then reports the error.
ErreurTraitement:
            StatusClearInfo()
            ProgressBarReset()

            UserMessage.MessageCritical("Fin de traitement", "Une erreur s'est produite dans le traitement.")
        End Using
    End Sub

    ''' <summary>
    ''' Splits the bovine type, then the ovine/caprine type, inside one transaction. The second
    ''' split runs only if the first returns True, and the commit happens only when both return
    ''' True.
    ''' </summary>
    Private Sub Traitement24()
        Using db = NewInterServicesDataWorker.NewInstance()

            CursorSetHourglass()

            Dim caiae = Organisme.GetOrganisme("CAIAE")

            Dim idTransactionDB = db.BeginTransaction()

            If Traitement24_SplitCotisation(db, caiae, TypeCotisation.Load(New GallaTor.Objets.References.Annee(2024), "BO", caiae.IdOrganisme, 1042, "COBO")) Then
                If Traitement24_SplitCotisation(db, caiae, TypeCotisation.Load(New GallaTor.Objets.References.Annee(2024), "OC", caiae.IdOrganisme, 1042, "COOC")) Then
                    db.CommitTransaction(idTransactionDB)

                    ' The TypeCotisation cache is reset on the commit path and on the rollback
                    ' path alike.
                    TypeCotisation.ResetDictionary()

                    CursorSetDefaut()
                    UserMessage.MessageInformation("TRAITEMENT TERMINE AVEC SUCCES", "Le traitement s'est termin� avec succ�s.")
                    Exit Sub
                End If
            End If

            ' Reached when either split returns False; the rollback undoes the work done inside
            ' the transaction opened above.
            db.RollbackTransaction(idTransactionDB)

            TypeCotisation.ResetDictionary()

            StatusClearInfo()
            ProgressBarReset()

            CursorSetDefaut()
            UserMessage.MessageCritical("TRAITEMENT TERMINE EN ERREUR", "Une erreur s'est produite pendant le traitement ce qui a entrain� l'annulation de ce traitement.")
        End Using
    End Sub

    ''' <summary>
    ''' Maps the species code to a prestation code: 'BO' gives 'CIE_BOV' and 'OC' gives 'CIE_OC',
    ''' after the prestation cache is reset. Any other code shows an error and returns Nothing, and
    ''' the calling split then shows its own "not found" message as well.
    ''' </summary>
    Private Function Traitement24_GetPrestationCIE(typeCot As Facturation.Objets.TypeCotisation) As Facturation.Objets.Prestation
        If typeCot Is Nothing Then Return Nothing

        Facturation.Objets.Prestation.ResetDictionary()

        Select Case typeCot.CodeEspece
            Case "BO"
                Return Facturation.Objets.Prestation.GetPrestation(typeCot.Organisme, "CIE_BOV")
            Case "OC"
                Return Facturation.Objets.Prestation.GetPrestation(typeCot.Organisme, "CIE_OC")
            Case Else
                GallaTor.UI.Core.UserMessage.MessageCritical("Esp�ce non reconnue !", "L'esp�ce '{0}' n'est pas reconnue.", typeCot.CodeEspece)
        End Select

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns True when the split is done or was already done, and False on the first step that
    ''' fails. It never rolls back by itself; undoing partial work is left to the caller's
    ''' transaction.
    ''' </summary>
    Private Function Traitement24_SplitCotisation(db As NewLordarenDataWorker, org As Organisme, typeCot As Facturation.Objets.TypeCotisation) As Boolean
        If org Is Nothing Then Return False
        If typeCot Is Nothing Then Return False

        ' A SPLIT_CIE row for this type id means an earlier run finished the split. The type is
        ' skipped with a warning, and True is returned so that the caller carries on and can still
        ' commit.
        Dim dt = db.GetDataTable(CommandType.Text, "SELECT DtTermine FROM dbo.FAC_MAINTENANCE WHERE ((TypeOperation='SPLIT_CIE') AND (IdEntite={0}))".ToFormatInvariant(typeCot.IdTypeCotisation))
        If dt.Rows.Count > 0 Then
            GallaTor.UI.Core.UserMessage.MessageWarning(
                "Type de cotisation d�j� trait�",
                "Le type de cotisation n�{0} a d�j� �t� trait� et sera ignor� lors de ce traitement.",
                typeCot.IdTypeCotisation)
            Return True
        End If

        Dim pr = Traitement24_GetPrestationCIE(typeCot)
        If pr Is Nothing Then
            GallaTor.UI.Core.UserMessage.MessageCritical("Prestation CIE non trouv�e !", "La prestation CIE pour l'esp�ce '{0}' n'est pas d�finie.", typeCot.CodeEspece)
            Return False
        End If

        ' Deletions of the original CVO articles are queued here and run only after every
        ' contribution and billing request has been processed. The original type therefore still
        ' holds those articles throughout the loop.
        Dim stackDeleteArticles = New Stack(Of String)
        ' Each billing request touched by a cloned invoice is kept once here, so its bilan is
        ' recalculated a single time after the loop.
        Dim demandesADactualiser As New HashSet(Of Integer)
        Dim prmCvo = Facturation.Objets.ParamCvo.NewInstance()

        Dim idGroupe = 0

        ' Group ids continue from the highest existing one. On an empty table MAX returns NULL, so
        ' numbering starts from 0. For example, a maximum of 57 gives 58 to the first pair and 59
        ' to the next.
        Dim maxIdGroupe = db.ExecuteScalar(CommandType.Text, "SELECT MAX(IdGroupe) FROM dbo.FAC_LIAISON_COTISATION")
        If maxIdGroupe IsNot DBNull.Value Then idGroupe = CInt(maxIdGroupe)

        StatusSetInfo(FormIcons.Processing, "{0} - Cr�ation de la nouvelle cotisation CIE", typeCot.Libelle)

        ' The twin copies the campaign, species and selection settings of the original. It takes
        ' the organisme passed in, the CIE prestation, and the original label with " (CIE)"
        ' appended.
        Dim typeCotCie As New Facturation.Objets.TypeCotisation() With {
            .Campagne = typeCot.Campagne,
            .Espece = typeCot.Espece,
            .Organisme = org,
            .Prestation = pr,
            .Libelle = typeCot.Libelle & " (CIE)",
            .ModeSelection = typeCot.ModeSelection,
            .DepartementSelection = typeCot.DepartementSelection,
            .SousTypeCotisation = typeCot.SousTypeCotisation,
            .CodeOrganismePrestation = typeCot.CodeOrganismePrestation,
            .DateRechercheActifOC = typeCot.DateRechercheActifOC
        }

        For Each art In typeCot.Articles
            ' Only CVO-counted articles move. They are copied onto the twin without their ids, and
            ' each original is queued for deletion, while every other article stays on the
            ' original type alone.
            If art.ModeDecompteEstCvo Then
                Dim article As New Facturation.Objets.TypeCotisationArticle() With {
                    .ModeDecompte = art.ModeDecompte,
                    .TarifArticle = art.TarifArticle,
                    .QuantiteFixe = art.QuantiteFixe,
                    .Facultatif = art.Facultatif,
                    .FacultatifActiveDefaut = art.FacultatifActiveDefaut
                }
                typeCotCie.Articles.Add(article)
                stackDeleteArticles.Push("DELETE FROM dbo.FAC_TYPE_COTIS_ARTICLES WHERE IdTypeCotisationArticle={0};".ToFormatInvariant(art.IdTypeCotisationArticle))
            End If
        Next

        ' The twin is saved before the loop, because the contributions below are built on it and
        ' its id is written to FAC_MAINTENANCE at the end.
        If Not typeCotCie.SaveToDatabase() Then Return False

        StatusSetInfo(FormIcons.Import, "{0} - Chargement des cotisations", typeCot.Libelle)

        Dim cotisations = CotisationCollection.Load(typeCot, False)
        ProgressBarInitialize(cotisations.Count)

        Dim naudure As Integer = 0

        For Each cot In cotisations
            naudure += 1

            ' The group id advances for every contribution, including one whose clone is later
            ' deleted. That contribution leaves an unused number behind.
            idGroupe += 1
            ProgressBarSetValue(naudure)
            StatusSetInfo(FormIcons.Processing, "{0} - Traitement de la cotisation n�{1}", typeCot.Libelle, cot.IdComplementCotisation)

            ' The clone copies every field of the original, including the CVO flags and head
            ' counts that are cleared on the original further down.
            Dim cotCie As New Facturation.Objets.Cotisation(typeCotCie) With {
                .DateValeur = cot.DateValeur,
                .TypeFacture = cot.TypeFacture
            }
            cotCie.ModeNombreBovins = cot.ModeNombreBovins
            cotCie.CodeOrganismePrestation = cot.CodeOrganismePrestation
            cotCie.NumeroTiers = cot.NumeroTiers
            cotCie.Annee = cot.Annee
            cotCie.Organisme = cot.Organisme
            cotCie.Commentaire = cot.Commentaire
            cotCie.Categorie = cot.Categorie
            cotCie.AdherantNotificationElectronique = cot.AdherantNotificationElectronique
            cotCie.SecteurCL = cot.SecteurCL
            cotCie.NombreBovins = cot.NombreBovins
            cotCie.AvecCvoBovins = cot.AvecCvoBovins
            cotCie.AvecForfaitCvoBovins = cot.AvecForfaitCvoBovins
            cotCie.UbeVache = cot.UbeVache
            cotCie.UbeAutreBovins = cot.UbeAutreBovins
            cotCie.AvecForfaitCvoOC = cot.AvecForfaitCvoOC
            cotCie.AvecNewForfaitCvoOC = cot.AvecNewForfaitCvoOC
            cotCie.AvecCvoOvins = cot.AvecCvoOvins
            cotCie.AvecCvoCaprins = cot.AvecCvoCaprins
            cotCie.AnneeRecensementOC = cot.AnneeRecensementOC
            cotCie.OvinsLaitReproducteurs = cot.OvinsLaitReproducteurs
            cotCie.OvinsViandeReproducteurs = cot.OvinsViandeReproducteurs
            cotCie.OvinsLaitNesAnneePassee = cot.OvinsLaitNesAnneePassee
            cotCie.OvinsViandeNesAnneePassee = cot.OvinsViandeNesAnneePassee
            cotCie.OvinsEngraissesAnneePassee = cot.OvinsEngraissesAnneePassee
            cotCie.CaprinsLaitReproducteurs = cot.CaprinsLaitReproducteurs
            cotCie.CaprinsViandeReproducteurs = cot.CaprinsViandeReproducteurs
            cotCie.CaprinsLaitNesAnneePassee = cot.CaprinsLaitNesAnneePassee
            cotCie.CaprinsViandeNesAnneePassee = cot.CaprinsViandeNesAnneePassee
            cotCie.CaprinsEngraissesAnneePassee = cot.CaprinsEngraissesAnneePassee
            cotCie.AvecCvoOvinsCaprins = cot.AvecCvoOvinsCaprins

            If Not cotCie.SaveToDatabase() Then Return False

            ' The clone's creation date is overwritten with the original's, so both contributions
            ' of a pair carry the same creation date.
            If Not db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_COMPL_COTISATION SET DtCreation='{0}' WHERE IdComplCotisation={1};".ToFormat(db.FormatSqlDate(cot.DateCreation), cotCie.IdComplementCotisation)).Success Then Return False

            ' From here on, the original keeps no CVO data: flags go to False, counts go to 0 and
            ' the census year goes to Nothing. Those values now live only on the clone.
            cot.AvecCvoBovins = False
            cot.AvecForfaitCvoBovins = False
            cot.UbeVache = 0
            cot.UbeAutreBovins = 0
            cot.AvecForfaitCvoOC = False
            cot.AvecNewForfaitCvoOC = False
            cot.AvecCvoOvins = False
            cot.AvecCvoCaprins = False
            cot.AnneeRecensementOC = Nothing
            cot.OvinsLaitReproducteurs = 0
            cot.OvinsViandeReproducteurs = 0
            cot.OvinsLaitNesAnneePassee = 0
            cot.OvinsViandeNesAnneePassee = 0
            cot.OvinsEngraissesAnneePassee = 0
            cot.CaprinsLaitReproducteurs = 0
            cot.CaprinsViandeReproducteurs = 0
            cot.CaprinsLaitNesAnneePassee = 0
            cot.CaprinsViandeNesAnneePassee = 0
            cot.CaprinsEngraissesAnneePassee = 0
            cot.AvecCvoOvinsCaprins = False

            If Not cot.SaveToDatabase() Then Return False

            ' Both invoices are regenerated after the two contributions are saved. The creation
            ' date and creation user of the original invoice are then copied onto the clone's
            ' invoice.
            cot.RegenererFacture()
            Dim factureOriginale = cot.Facture

            cotCie.RegenererFacture()
            Dim factureClone = cotCie.Facture

            If Not db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_FACTURE SET DtCreation='{0}' WHERE IdFacture={1};".ToFormat(db.FormatSqlDate(factureOriginale.DateCreationWithTime), factureClone.IdFacture)).Success Then Return False

            ' A clone whose regenerated invoice has no article is deleted, and its contribution
            ' gets no link rows. If saving that deletion fails, the whole split fails.
            If factureClone.Articles.Count = 0 Then
                cotCie.Delete()
                If cotCie.SaveToDatabase() Then
                    Continue For
                End If

                Return False
            End If

            ' A Nothing creation user is written as an empty string. The value is passed as a
            ' SqlParameter rather than placed in the formatted text.
            If Not db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_FACTURE SET UserCreation=@UserCreation WHERE IdFacture={0};".ToFormat(factureClone.IdFacture), New SqlParameter("@UserCreation", If(factureOriginale.UserCreation, String.Empty))).Success Then Return False

            ' The invoice is reloaded so that the in-memory object reflects the direct SQL updates
            ' before any later save.
            factureClone.Reload()

            ' The original and its clone share one IdGroupe in FAC_LIAISON_COTISATION, which is
            ' what links the pair.
            If Not db.ExecuteNonQuery(CommandType.Text, "INSERT INTO dbo.FAC_LIAISON_COTISATION (IdGroupe, CdCotisation) VALUES ({0}, {1});".ToFormat(idGroupe, cot.IdComplementCotisation)).Success Then Return False
            If Not db.ExecuteNonQuery(CommandType.Text, "INSERT INTO dbo.FAC_LIAISON_COTISATION (IdGroupe, CdCotisation) VALUES ({0}, {1});".ToFormat(idGroupe, cotCie.IdComplementCotisation)).Success Then Return False

            ' A DateMiseFacturation other than Nothing (the default Date) means the original was
            ' already put into billing. The clone is then billed with the same billing date and
            ' the same payment due date.
            If factureOriginale.DateMiseFacturation <> Nothing Then
                factureClone.MettreFacturation(factureOriginale.DateMiseFacturation, factureOriginale.DateLimitePaiement, prmCvo)
                If Not factureClone.SaveToDatabase() Then Return False

                factureClone.Reload()
            End If

            ' The clone joins the original's billing request by its code, and the code is recorded
            ' for the bilan recalculation after the loop.
            If factureOriginale.DemandeFacturation IsNot Nothing Then
                If Not db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_FACTURE SET CdDemandeFact='{0}' WHERE IdFacture={1};".ToFormat(factureOriginale.CodeDemandeFacturation, factureClone.IdFacture)).Success Then Return False
                factureClone.Reload()

                If Not demandesADactualiser.Contains(factureOriginale.CodeDemandeFacturation) Then
                    demandesADactualiser.Add(factureOriginale.CodeDemandeFacturation)
                End If
            End If

            ' The clone's key comes from the first article of the original invoice, for example
            ' "R12" becomes "R12_CVO". An original invoice with no article left gives no key, and the
            ' clone's articles keep theirs.
            Dim cle = If(factureOriginale.Articles.Count > 0, factureOriginale.Articles(0).OctagriCleRdo, Nothing)
            If Not String.IsNullOrEmpty(cle) Then
                Dim nouvelleCle = cle & "_CVO"

                For Each article In factureClone.Articles
                    If Not db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_ARTICLE SET OctagriCleRdo=@OctagriCleRdo WHERE IdArticle={0};".ToFormat(article.IdArticle), New SqlParameter("@OctagriCleRdo", nouvelleCle)).Success Then Return False
                Next
            End If

            ' For a cancelled original, the clone is cancelled with the same user and motive. The
            ' original is then uncancelled for a moment so that its contribution totals can be
            ' recalculated and saved. After that, it is cancelled again with the user and motive
            ' captured before the uncancel save.
            If factureOriginale.Annule Then
                Dim userAnnulation = factureOriginale.UserAnnulation
                Dim motifAnnulation = factureOriginale.MotifAnnulation
                factureClone.Annule = True
                factureClone.UserAnnulation = userAnnulation
                factureClone.MotifAnnulation = motifAnnulation
                If Not factureClone.SaveToDatabase() Then Return False

                cotCie.Reload()

                factureOriginale.Annule = False
                If Not factureOriginale.SaveToDatabase() Then Return False

                cot.Reload()

                cot.RecalculTotaux()
                If Not cot.SaveToDatabase() Then Return False

                factureOriginale.Annule = True
                factureOriginale.UserAnnulation = userAnnulation
                factureOriginale.MotifAnnulation = motifAnnulation
                If Not factureOriginale.SaveToDatabase() Then Return False
            End If

            '--- Fin du traitement de clone.

            '--- Mise � jour de la cotisation originale.
            cot.RecalculTotaux()
            ' Both contributions get a final totals recalculation, invoice regeneration and save,
            ' once every pair-level change above has been written.
            cot.RegenererFacture()
            If Not cot.SaveToDatabase() Then Return False

            cotCie.RecalculTotaux()
            cotCie.RegenererFacture()
            If Not cotCie.SaveToDatabase() Then Return False
        Next

        ' The counter and the progress bar are reused for the billing requests.
        naudure = 0
        ProgressBarInitialize(demandesADactualiser.Count)

        For Each noDemande In demandesADactualiser
            naudure += 1
            ProgressBarSetValue(naudure)
            StatusSetInfo(FormIcons.Processing, "{0} - Actualisation de la demande de facturation n�{1}", typeCot.Libelle, noDemande)

            Dim demande = DemandeFacturation.Load(noDemande)
            ' Each request's bilan is recalculated once, after all of its cloned invoices have
            ' been attached to it.
            demande.RecalculateBilan()
            If Not demande.SaveToDatabase Then Return False
        Next

        ProgressBarReset()
        StatusSetInfo(FormIcons.Processing, "{0} - Finalisation", typeCot.Libelle)

        '--- Suppression des articles. --->
        While stackDeleteArticles.Count > 0
            ' Popping from the stack deletes the queued articles in the reverse of their order on
            ' the original type. These are the only deletions made on that type.
            Dim sql = stackDeleteArticles.Pop
            If Not db.ExecuteNonQuery(CommandType.Text, sql).Success Then Return False
        End While

        ' The same timestamp marks both the original type and its twin as split. A later run finds
        ' either id in FAC_MAINTENANCE and skips it.
        Dim sqlIns = "INSERT INTO dbo.FAC_MAINTENANCE (TypeOperation, IdEntite, DtTermine) VALUES ('SPLIT_CIE', {0}, '{1}');"
        Dim dt2024 = Date.Now
        If Not db.ExecuteNonQuery(CommandType.Text, sqlIns.ToFormatInvariant(typeCot.IdTypeCotisation, db.FormatSqlDate(dt2024))).Success Then Return False
        If Not db.ExecuteNonQuery(CommandType.Text, sqlIns.ToFormatInvariant(typeCotCie.IdTypeCotisation, db.FormatSqlDate(dt2024))).Success Then Return False

        StatusClearInfo()

        Return True

    End Function

    ''' <summary>
    ''' Runs the same kind of split as Traitement24, but offers each species separately. A declined
    ''' species is skipped; declining both still commits the empty transaction and reports success.
    ''' </summary>
    Private Sub Traitement25()
        Using db = NewInterServicesDataWorker.NewInstance()
            CursorSetHourglass()

            Dim caiae = Organisme.GetOrganisme("CAIAE")

            ' The transaction opens before the questions, so a failure in the second split also
            ' undoes the first.
            Dim idTransactionDB = db.BeginTransaction()

            If UserMessage.MessageQuestion(MessageQuestionType.YesNo, "Cotisation bovine", "Voulez-vous traiter la cotisation bovine ?") = UserMessageResponse.Yes Then
                If Not Traitement25_SplitCotisation(db, caiae, TypeCotisation.Load(New GallaTor.Objets.References.Annee(2025), "BO", caiae.IdOrganisme, 1042, "COBO")) Then
                    GoTo Echec
                End If
            End If

            If UserMessage.MessageQuestion(MessageQuestionType.YesNo, "Cotisation ovine/caprine", "Voulez-vous traiter la cotisation ovine/caprine ?") = UserMessageResponse.Yes Then
                If Not Traitement25_SplitCotisation(db, caiae, TypeCotisation.Load(New GallaTor.Objets.References.Annee(2025), "OC", caiae.IdOrganisme, 1042, "COOC")) Then
                    GoTo Echec
                End If
            End If

            db.CommitTransaction(idTransactionDB)

            TypeCotisation.ResetDictionary()
            CursorSetDefaut()

            UserMessage.MessageInformation("TRAITEMENT TERMINE AVEC SUCCES", "Le traitement s'est termin� avec succ�s.")
            Exit Sub

' Reached only through GoTo, when a split returns False.
Echec:
            db.RollbackTransaction(idTransactionDB)

            TypeCotisation.ResetDictionary()

            StatusClearInfo()
            ProgressBarReset()

            CursorSetDefaut()
            UserMessage.MessageCritical("TRAITEMENT TERMINE EN ERREUR", "Une erreur s'est produite pendant le traitement ce qui a entrain� l'annulation de ce traitement.")
        End Using
    End Sub

    ''' <summary>
    ''' Uses the same mapping as Traitement24_GetPrestationCIE: 'BO' gives 'CIE_BOV' and 'OC' gives
    ''' 'CIE_OC', after the prestation cache is reset. Any other code shows an error and returns
    ''' Nothing.
    ''' </summary>
    Private Function Traitement25_GetPrestationCIE(typeCot As Facturation.Objets.TypeCotisation) As Facturation.Objets.Prestation
        If typeCot Is Nothing Then Return Nothing

        Facturation.Objets.Prestation.ResetDictionary()

        Select Case typeCot.CodeEspece
            Case "BO"
                Return Facturation.Objets.Prestation.GetPrestation(typeCot.Organisme, "CIE_BOV")

            Case "OC"
                Return Facturation.Objets.Prestation.GetPrestation(typeCot.Organisme, "CIE_OC")

            Case Else
                GallaTor.UI.Core.UserMessage.MessageCritical("Esp�ce non reconnue !", "L'esp�ce '{0}' n'est pas reconnue.", typeCot.CodeEspece)
        End Select

        Return Nothing
    End Function

#End Region


End Class
End Namespace
