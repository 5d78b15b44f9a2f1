' Batch maintenance routines for the form, driven by hard-coded organisme 'CAIAE'. Traitement21
' reloads four kinds of billing documents from year '21' onward, recalculates them and saves them,
' with one progress-bar phase per kind. Traitement22 opens one transaction and splits the 2023
' 'BO' type and then the 2023 'OC' type through Traitement22_SplitCotisation. It commits only when
' both calls return True, and rolls back otherwise. Each split gets or creates a CIE prestation
' through Traitement22_GetPrestationCIE, creates a '(CIE)' cotisation type holding the CVO
' articles, and gives every cotisation a linked twin whose invoice copies the original's dates,
' user, billing state, billing request and cancellation. FAC_MAINTENANCE rows stop a type from
' being split twice.
Imports Lordaren.InterServices.Objets
Imports GallaTor.Data.SqlServer
Imports GallaTor.Extensions
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports GallaTor.UI.Core
Imports Lordaren.Core.Data
Imports Lordaren.Data
Imports Lordaren.Facturation.Objets
Imports Microsoft.Data.SqlClient
Imports System.Diagnostics.CodeAnalysis

Namespace Forms.Maintenance

    Partial Public NotInheritable Class DiversTraitements
        Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

#Region " TRAITEMENT DES BORDEREAUX 21 ET DEMANDES DE FACTURATION 21 "

        ''' <summary>
        ''' Runs four phases in a fixed order. Each phase queries ids, then loads, recalculates and
        ''' saves each object one at a time. The db worker is used only for the four id queries.
        ''' Loading and saving go through each class's own static Load and instance SaveToDatabase.
        ''' </summary>
        Private Sub Traitement21()

            Using db As NewLordarenDataWorker = NewInterServicesDataWorker.NewInstance()

#Region " Bordereaux 21 "

                ' Only the ids are selected. Each bordereau is then loaded in full inside the
                ' loop, so memory holds one object at a time.
                Dim dtBordereaux As DataTable = db.GetDataTable(CommandType.Text, "SELECT IdBordereau FROM dbo.FAC_BORDEREAU WHERE (AnneeCompta>='21' AND CdOrganisme='CAIAE');")
                ' The bar's maximum equals the row count, and compteur is incremented before each
                ' item, so it ends exactly at the maximum. For example, 3 rows give the values 1,
                ' 2 and 3.
                Me.ProgressBarInitialize(dtBordereaux.Rows.Count)
                Dim compteur As Integer = 0

                For Each dr As DataRow In dtBordereaux.Rows

                    compteur += 1
                    Me.ProgressBarSetValue(compteur)

                    Dim idBordereau As Integer = CInt(dr("IdBordereau"))
                    ' The id replaces {0}, so the status line shows which document is being
                    ' processed if the run stalls.
                    Me.StatusSetInfo(FormIcons.Processing, "Phase 1/4 - Traitement du bordereau n°{0} en cours ...", idBordereau)

                    Dim bdx As Bordereau = Bordereau.Load(idBordereau)
                    ' Totals are recomputed from the loaded content before saving, so the stored
                    ' totals match the bordereau's current lines.
                    bdx.CalculerTotaux()
                    bdx.SaveToDatabase()

                Next

#End Region

#Region " Demandes de facturation 21 "

                Dim dtDemFact As DataTable = db.GetDataTable(CommandType.Text, "SELECT IdDemFact FROM dbo.FAC_DEMANDE_FACTURATION WHERE (Annee>='21' AND CdOrganisme='CAIAE');")
                Me.ProgressBarInitialize(dtDemFact.Rows.Count)
                ' The same counter drives every phase. It must be reset along with the
                ' re-initialised bar, or the values would exceed the new maximum.
                compteur = 0

                For Each dr As DataRow In dtDemFact.Rows

                    compteur += 1
                    Me.ProgressBarSetValue(compteur)

                    Dim idDemFact As Integer = CInt(dr("IdDemFact"))
                    Me.StatusSetInfo(FormIcons.Processing, "Phase 2/4 - Traitement de la demande de facturation n°{0} en cours ...", idDemFact)

                    Dim demfact As DemandeFacturation = DemandeFacturation.Load(idDemFact)
                    ' Billing requests use RecalculateBilan instead of CalculerTotaux. The save
                    ' follows, in the same way as for the bordereaux.
                    demfact.RecalculateBilan()
                    demfact.SaveToDatabase()

                Next

#End Region

#Region " Bordereaux ATM 21 "

                ' Third phase: ATM bordereaux, with the same year and organisme filter.
                Dim dtBdxAtm As DataTable = db.GetDataTable(CommandType.Text, "SELECT IdBordereauATM FROM dbo.FAC_BORDEREAU_ATM WHERE (AnneeCompta>='21' AND CdOrganisme='CAIAE');")
                Me.ProgressBarInitialize(dtBdxAtm.Rows.Count)
                compteur = 0

                For Each dr As DataRow In dtBdxAtm.Rows

                    compteur += 1
                    Me.ProgressBarSetValue(compteur)

                    Dim idBdxAtm As Integer = CInt(dr("IdBordereauATM"))
                    Me.StatusSetInfo(FormIcons.Processing, "Phase 3/4 - Traitement du bordereau ATM n°{0} en cours ...", idBdxAtm)

                    Dim bdxatm As BordereauAtm = BordereauAtm.Load(idBdxAtm)
                    bdxatm.CalculerTotaux()
                    bdxatm.SaveToDatabase()

                Next

#End Region

#Region " Bordereaux de transfert de dette ATM 21 "

                ' Fourth phase: ATM debt-transfer bordereaux, with the same filter.
                Dim dtBdxTransDetteAtm As DataTable = db.GetDataTable(CommandType.Text, "SELECT IdTransfertDetteAtm FROM dbo.FAC_TRANSFERT_DETTE_ATM WHERE (AnneeCompta>='21' AND CdOrganisme='CAIAE');")
                Me.ProgressBarInitialize(dtBdxTransDetteAtm.Rows.Count)
                compteur = 0

                For Each dr As DataRow In dtBdxTransDetteAtm.Rows

                    compteur += 1
                    Me.ProgressBarSetValue(compteur)

                    Dim idBdxTransDetteAtm As Integer = CInt(dr("IdTransfertDetteAtm"))
                    Me.StatusSetInfo(FormIcons.Processing, "Phase 4/4 - Traitement du bordereau de transfert de dette ATM n°{0} en cours ...", idBdxTransDetteAtm)

                    Dim bdxtrans As BordereauTransDetteAtm = BordereauTransDetteAtm.Load(idBdxTransDetteAtm)
                    bdxtrans.CalculerTotaux()
                    bdxtrans.SaveToDatabase()

                Next

#End Region

                ' Progress and status are cleared only after all four phases finish. An exception
                ' inside a loop skips this and the final message, although the Using block still
                ' disposes the worker.
                Me.ProgressBarReset()
                Me.StatusClearInfo()

                UserMessage.MessageInformation("Fin de maintenance", "L'opération de maintenance est terminée.")

            End Using

        End Sub

#End Region

#Region " TRAITEMENT SPLIT DES COTISATIONS CIE "

        ''' <summary>
        ''' Splits the two 2023 cotisation types of 'CAIAE' inside one transaction opened on db.
        ''' That same worker is passed to each split call, so the split's direct SQL runs on it.
        ''' </summary>
        Private Sub Traitement22()

            Using db As NewLordarenDataWorker = NewInterServicesDataWorker.NewInstance()

                Me.CursorSetHourglass()
                Dim org As Organisme = Organisme.GetOrganisme("CAIAE")
                ' The returned Guid identifies the transaction. It is needed for both the commit
                ' and the rollback below.
                Dim tra As Guid = db.BeginTransaction()

                ' Traitement du split du type de cotisation Bovine ...
                Dim typeCotBo As TypeCotisation = TypeCotisation.Load(New Annee(2023), "BO", org.IdOrganisme, 1042, "COBO")
                ' 'OC' is loaded and split only when the 'BO' split returned True. A False from
                ' either call leaves the nested Ifs and falls through to the rollback.
                If Me.Traitement22_SplitCotisation(db, org, typeCotBo) Then
                    Dim typeCotOc As TypeCotisation = TypeCotisation.Load(New Annee(2023), "OC", org.IdOrganisme, 1042, "COOC")
                    If Me.Traitement22_SplitCotisation(db, org, typeCotOc) Then
                        ' Commits only after both types succeeded. The TypeCotisation dictionary
                        ' is reset on both the success path and the failure path.
                        db.CommitTransaction(tra)
                        TypeCotisation.ResetDictionary()
                        Me.CursorSetDefaut()
                        UserMessage.MessageInformation("TRAITEMENT TERMINE AVEC SUCCES", "Le traitement s'est terminé avec succès.")
                        ' Exit Sub skips the rollback block. The Using block still disposes db on
                        ' the way out.
                        Exit Sub
                    End If
                End If

                ' Reached whenever either split returns False, including when a type or the
                ' organisme is Nothing or the CIE prestation cannot be obtained. Status and
                ' progress are cleared here because a failed split returns with them still
                ' mid-run.
                db.RollbackTransaction(tra)
                TypeCotisation.ResetDictionary()
                Me.StatusClearInfo()
                Me.ProgressBarReset()
                Me.CursorSetDefaut()
                UserMessage.MessageCritical("TRAITEMENT TERMINE EN ERREUR", "Une erreur s'est produite pendant le traitement ce qui a entrainé l'annulation de ce traitement.")

            End Using

        End Sub

        ''' <summary>
        ''' Returns the CIE prestation for the type's species code. An existing prestation found by
        ''' code is reused; otherwise one is created first. 'BO' maps to code 'CIE_BOV', category
        ''' 'IPGBO' and special type 'COBO'. 'OC' maps to 'CIE_OC', 'IPGOC' and 'COOC'. Any other
        ''' species shows an error and returns Nothing, and so does a failed save.
        ''' </summary>
        Private Function Traitement22_GetPrestationCIE(typeCot As TypeCotisation) As Prestation
            If typeCot Is Nothing Then
                Return Nothing
            End If
            ' The dictionary is reset before the lookup, so the GetPrestation calls below see the
            ' current database state.
            Prestation.ResetDictionary()
            Dim pres As Prestation
            Dim libellePrestation As String
            Select Case typeCot.CodeEspece
                Case "BO"
                    libellePrestation = "CIE_BOV"
                    pres = Prestation.GetPrestation(typeCot.Organisme, libellePrestation)
                    If pres IsNot Nothing Then
                        Return pres
                    End If
                    ' Both new prestations start their validity on 1 January 2023, matching the
                    ' 2023 campaign loaded by Traitement22, and have no automatic-debit discount.
                    pres = New Prestation() With {
                        .CodePrestation = libellePrestation,
                        .Categorie = CategoriePrestation.GetCategoriePrestation(typeCot.Organisme, "IPGBO"),
                        .LibellePrestation = "Cotisation CIE Bovine",
                        .LibellePrestationForPrint = "Cotisation CIE Bovine",
                        .DateDebutValidite = New Date(2023, 1, 1),
                        .TypeSpecial = "COBO",
                        .TauxRemisePrelAuto = 0,
                        .Groupe = "IPG"
                    }
                Case "OC"
                    libellePrestation = "CIE_OC"
                    pres = Prestation.GetPrestation(typeCot.Organisme, libellePrestation)
                    If pres IsNot Nothing Then
                        Return pres
                    End If
                    pres = New Prestation() With {
                        .CodePrestation = libellePrestation,
                        .Categorie = CategoriePrestation.GetCategoriePrestation(typeCot.Organisme, "IPGOC"),
                        .LibellePrestation = "Cotisation CIE Ovine/Caprine",
                        .LibellePrestationForPrint = "Cotisation CIE Ovine/Caprine",
                        .DateDebutValidite = New Date(2023, 1, 1),
                        .TypeSpecial = "COOC",
                        .TauxRemisePrelAuto = 0,
                        .Groupe = "IPG"
                    }
                Case Else
                    ' The message is shown here, and Traitement22_SplitCotisation then shows a
                    ' second one when it receives Nothing.
                    UserMessage.MessageCritical("Espèce non reconnue !", "L'espèce '{0}' n'est pas reconnue.", typeCot.CodeEspece)
                    Return Nothing
            End Select
            ' Only reached for 'BO' or 'OC' when no prestation existed. By then pres is always
            ' assigned, because Case Else returns.
            If pres.SaveToDatabase() Then
                ' Resetting again and looking up by code returns the stored prestation instead of
                ' the unsaved instance built above.
                Prestation.ResetDictionary()
                Return Prestation.GetPrestation(typeCot.Organisme, libellePrestation)
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns True when the type was split now or had already been split. It returns False on
        ''' the first failed step and leaves the rollback to the caller. Order of steps: guard, CIE
        ''' prestation, new type, one twin per cotisation with invoice sync, billing-request
        ''' refresh, deferred deletion of the original CVO articles, then two maintenance rows.
        ''' </summary>
        Private Function Traitement22_SplitCotisation(db As NewLordarenDataWorker, org As Organisme, typeCot As TypeCotisation) As Boolean

            If org Is Nothing Then Return False
            If typeCot Is Nothing Then Return False

            ' Vérification que le type de cotisation n'a pas déjà été traité précédemment
            Dim dtMaint As DataTable = db.GetDataTable(CommandType.Text, "SELECT DtTermine FROM dbo.FAC_MAINTENANCE WHERE ((TypeOperation='SPLIT_CIE') AND (IdEntite={0}))".ToFormatInvariant(typeCot.IdTypeCotisation))
            ' Any 'SPLIT_CIE' row for this type id means the type was split earlier. Returning
            ' True lets the caller continue with the next type and still commit.
            If dtMaint.Rows.Count > 0 Then
                UserMessage.MessageWarning("Type de cotisation déjà traité", "Le type de cotisation n°{0} a déjà été traité et sera ignoré lors de ce traitement.", typeCot.IdTypeCotisation)
                Return True
            End If

            Dim cieTypeCotPres As Prestation = Me.Traitement22_GetPrestationCIE(typeCot)
            If cieTypeCotPres Is Nothing Then
                UserMessage.MessageCritical("Prestation CIE non trouvée !", "La prestation CIE pour l'espèce '{0}' n'est pas définie.", typeCot.CodeEspece)
                Return False
            End If

            ' Holds one DELETE per original CVO article. The deletes run only after every
            ' cotisation and billing request is processed, so the original type keeps these
            ' articles during the loop. They are popped in reverse order of pushing.
            Dim sbSql As New Stack(Of String)
            ' Collects distinct billing-request codes, so each request's bilan is recalculated
            ' once after the loop even when many invoices share it.
            Dim sbFactureToRegen As New HashSet(Of Integer)
            ' Created once and reused for every twin invoice put into billing.
            Dim paramCvo As ParamCvo = ParamCvo.NewInstance()

            ' Récupération de l'id de groupe pour mettre en relation les 2 cotisations créées
            Dim idGroupe As Integer = 0
            ' Seeds idGroupe with the highest existing group id. It is incremented before each
            ' cotisation, so each original/twin pair gets a fresh id: MAX 40 gives 41, 42, and so
            ' on. On an empty table MAX returns NULL, so numbering starts at 1.
            Dim tmpIdGroupe As Object = db.ExecuteScalar(CommandType.Text, "SELECT MAX(IdGroupe) FROM dbo.FAC_LIAISON_COTISATION")
            If tmpIdGroupe IsNot DBNull.Value Then
                idGroupe = CInt(tmpIdGroupe)
            End If

            ' 1ère étape - Création de la nouvelle cotisation
            Me.StatusSetInfo(FormIcons.Processing, "{0} - Création de la nouvelle cotisation CIE", typeCot.Libelle)
            ' The new type copies the original's campaign, species and selection settings. It gets
            ' the CIE prestation and the libelle suffix ' (CIE)'.
            Dim newTypeCot As New TypeCotisation() With {
                .Campagne = typeCot.Campagne,
                .Espece = typeCot.Espece,
                .Organisme = org,
                .Prestation = cieTypeCotPres,
                .Libelle = typeCot.Libelle & " (CIE)",
                .ModeSelection = typeCot.ModeSelection,
                .DepartementSelection = typeCot.DepartementSelection,
                .SousTypeCotisation = typeCot.SousTypeCotisation,
                .CodeOrganismePrestation = typeCot.CodeOrganismePrestation,
                .DateRechercheActifOC = typeCot.DateRechercheActifOC
            }

            ' Parcours des articles du CVO pour les dupliquer uniquement dans le nouveau type de cotisation
            For Each ta As TypeCotisationArticle In typeCot.Articles
                ' Only CVO-mode articles are copied to the new type. Each copied article's
                ' original is queued for deletion instead of being removed now.
                If ta.ModeDecompteEstCvo Then
                    Dim taNew As New TypeCotisationArticle() With {
                        .ModeDecompte = ta.ModeDecompte,
                        .TarifArticle = ta.TarifArticle,
                        .QuantiteFixe = ta.QuantiteFixe,
                        .Facultatif = ta.Facultatif,
                        .FacultatifActiveDefaut = ta.FacultatifActiveDefaut
                    }
                    newTypeCot.Articles.Add(taNew)
                    sbSql.Push("DELETE FROM dbo.FAC_TYPE_COTIS_ARTICLES WHERE IdTypeCotisationArticle={0};".ToFormatInvariant(ta.IdTypeCotisationArticle))
                End If
            Next

            ' Sauvegarde en BDD du nouveau type de cotisation et des nouveaux articles si ajoutés dans "Parcours des articles du CVO ..." 
            If Not newTypeCot.SaveToDatabase() Then
                ' Fails before any cotisation is touched.
                Return False
            End If

            ' 2ème étape - Chargement des cotisations à traiter
            Me.StatusSetInfo(FormIcons.Import, "{0} - Chargement des cotisations", typeCot.Libelle)
            ' Loads the cotisations of the original type. Their count sizes the progress bar.
            Dim cots As CotisationCollection = CotisationCollection.Load(typeCot, False)
            Me.ProgressBarInitialize(cots.Count)

            Dim compteur As Integer = 0
            For Each cot As Cotisation In cots
                compteur += 1
                ' Incremented even for twins deleted later, so skipped pairs leave gaps in the
                ' group numbering.
                idGroupe += 1
                Me.ProgressBarSetValue(compteur)
                Me.StatusSetInfo(FormIcons.Processing, "{0} - Traitement de la cotisation n°{1}", typeCot.Libelle, cot.IdComplementCotisation)

                ' Création de la nouvelle cotisation pour la pop CAE / casting d'aptitude
                Dim newCot As New Cotisation(newTypeCot) With {
                    .DateValeur = cot.DateValeur,
                    .TypeFacture = cot.TypeFacture
                }
                ' The twin takes the original's identity fields and every CVO flag and count. The
                ' original is stripped of the same fields further down.
                newCot.ModeNombreBovins = cot.ModeNombreBovins
                newCot.CodeOrganismePrestation = cot.CodeOrganismePrestation
                newCot.NumeroTiers = cot.NumeroTiers
                newCot.Annee = cot.Annee
                newCot.Organisme = cot.Organisme
                newCot.Commentaire = cot.Commentaire
                newCot.Categorie = cot.Categorie
                newCot.AdherantNotificationElectronique = cot.AdherantNotificationElectronique
                newCot.SecteurCL = cot.SecteurCL
                newCot.NombreBovins = cot.NombreBovins
                newCot.AvecCvoBovins = cot.AvecCvoBovins
                newCot.AvecForfaitCvoBovins = cot.AvecForfaitCvoBovins
                newCot.UbeVache = cot.UbeVache
                newCot.UbeAutreBovins = cot.UbeAutreBovins
                newCot.AvecForfaitCvoOC = cot.AvecForfaitCvoOC
                newCot.AvecNewForfaitCvoOC = cot.AvecNewForfaitCvoOC
                newCot.AvecCvoOvins = cot.AvecCvoOvins
                newCot.AvecCvoCaprins = cot.AvecCvoCaprins
                newCot.AnneeRecensementOC = cot.AnneeRecensementOC
                newCot.OvinsLaitReproducteurs = cot.OvinsLaitReproducteurs
                newCot.OvinsViandeReproducteurs = cot.OvinsViandeReproducteurs
                newCot.OvinsLaitNesAnneePassee = cot.OvinsLaitNesAnneePassee
                newCot.OvinsViandeNesAnneePassee = cot.OvinsViandeNesAnneePassee
                newCot.OvinsEngraissesAnneePassee = cot.OvinsEngraissesAnneePassee
                newCot.CaprinsLaitReproducteurs = cot.CaprinsLaitReproducteurs
                newCot.CaprinsViandeReproducteurs = cot.CaprinsViandeReproducteurs
                newCot.CaprinsLaitNesAnneePassee = cot.CaprinsLaitNesAnneePassee
                newCot.CaprinsViandeNesAnneePassee = cot.CaprinsViandeNesAnneePassee
                newCot.CaprinsEngraissesAnneePassee = cot.CaprinsEngraissesAnneePassee
                newCot.AvecCvoOvinsCaprins = cot.AvecCvoOvinsCaprins

                ' Enregistrement en BDD de la nouvelle cotisation pour la pop CAE / casting d'aptitude
                If Not newCot.SaveToDatabase() Then
                    Return False
                End If

                ' Mise à jour de la date de création de la nouvelle cotisation pour la pop CAE / casting d'aptitude
                If Not db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_COMPL_COTISATION SET DtCreation='{0}' WHERE IdComplCotisation={1};".ToFormat(db.FormatSqlDate(cot.DateCreation), newCot.IdComplementCotisation)).Success Then
                    ' After saving, the twin's creation date is overwritten with the original
                    ' cotisation's date, so both read as created together.
                    Return False
                End If

                ' Maj dans la cotisation initiale pour supprimer la prestation CIE
                cot.AvecCvoBovins = False
                ' Clears every CVO flag and count on the original, and sets AnneeRecensementOC to
                ' Nothing, so the CVO figures stay only on the twin.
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
                If Not cot.SaveToDatabase() Then
                    Return False
                End If

                ' Suppression des articles du CVO dans la cotisation initiale par la procédure de génération de facture
                cot.RegenererFacture()
                Dim factureCot As Facture = cot.Facture
                newCot.RegenererFacture()
                Dim factureCotCie As Facture = newCot.Facture
                If Not db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_FACTURE SET DtCreation='{0}' WHERE IdFacture={1};".ToFormat(db.FormatSqlDate(factureCot.DateCreationWithTime), factureCotCie.IdFacture)).Success Then
                    Return False
                End If

                ' An empty twin invoice means the twin carries nothing billable. The twin is
                ' deleted and saved, and the pair is not linked, billed or counted.
                If factureCotCie.Articles.Count = 0 Then
                    newCot.Delete()
                    If Not newCot.SaveToDatabase() Then
                        Return False
                    End If
                    Continue For
                ElseIf Not db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_FACTURE SET UserCreation=@UserCreation WHERE IdFacture=@IdFacture;", New SqlParameter("@UserCreation", If(factureCot.UserCreation, String.Empty)), New SqlParameter("@IdFacture", factureCotCie.IdFacture)).Success Then
                    Return False
                End If

                ' Reloaded after the direct SQL so the object reflects the updated row before
                ' later saves.
                factureCotCie.Reload()
                ' Both cotisations are inserted under the same idGroupe, which links the original
                ' with its twin.
                If Not db.ExecuteNonQuery(CommandType.Text, "INSERT INTO dbo.FAC_LIAISON_COTISATION (IdGroupe, CdCotisation) VALUES ({0}, {1});".ToFormat(idGroupe, cot.IdComplementCotisation)).Success Then
                    Return False
                End If
                If Not db.ExecuteNonQuery(CommandType.Text, "INSERT INTO dbo.FAC_LIAISON_COTISATION (IdGroupe, CdCotisation) VALUES ({0}, {1});".ToFormat(idGroupe, newCot.IdComplementCotisation)).Success Then
                    Return False
                End If

                ' Mise en facturation de la nouvelle facture séparée pour la pop CAE / casting d'aptitude
                If factureCot.DateMiseFacturation <> Nothing Then
                    ' Only twins whose original invoice was already put into billing are billed,
                    ' with the same billing and payment-limit dates.
                    factureCotCie.MettreFacturation(factureCot.DateMiseFacturation, factureCot.DateLimitePaiement, paramCvo)
                    If Not factureCotCie.SaveToDatabase() Then
                        Return False
                    End If
                    factureCotCie.Reload()
                End If

                ' Cas avec demande de facturation ...
                If factureCot.DemandeFacturation IsNot Nothing Then
                    ' Attaches the twin invoice to the original's billing request and records the
                    ' code for the bilan refresh below.
                    If Not db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_FACTURE SET CdDemandeFact='{0}' WHERE IdFacture={1};".ToFormat(factureCot.CodeDemandeFacturation, factureCotCie.IdFacture)).Success Then
                        Return False
                    End If
                    factureCotCie.Reload()
                    If Not sbFactureToRegen.Contains(factureCot.CodeDemandeFacturation) Then
                        sbFactureToRegen.Add(factureCot.CodeDemandeFacturation)
                    End If
                End If

                ' Mise à jour des codes articles OCTAGRI
                Dim octCode As String = If(factureCot.Articles.Count > 0, factureCot.Articles(0).OctagriCleRdo, Nothing)
                ' Each twin article gets the original's first-article OCTAGRI key with '_CVO'
                ' appended, so 'X' becomes 'X_CVO'. This is skipped when the original invoice has
                ' no articles or an empty key.
                If Not String.IsNullOrEmpty(octCode) Then
                    Dim octCodeCie As String = octCode & "_CVO"
                    For Each a As Article In factureCotCie.Articles
                        If Not db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_ARTICLE SET OctagriCleRdo=@OctagriCleRdo WHERE IdArticle=@IdArticle;", New SqlParameter("@OctagriCleRdo", octCodeCie), New SqlParameter("@IdArticle", a.IdArticle)).Success Then
                            Return False
                        End If
                    Next
                End If

                ' Si la facture de la cotisation a été annulée, on fait une annulation sur la facture de la pop CAE / casting d'aptitude
                If factureCot.Annule Then
                    ' User and reason are captured first so they can be restored. The twin invoice
                    ' is cancelled with them. The original is then un-cancelled while its
                    ' cotisation's totals are recalculated and saved, and finally cancelled again
                    ' with the same values.
                    Dim tmpUserCreationAnnul As String = factureCot.UserAnnulation
                    Dim tmpMotifAnnul As String = factureCot.MotifAnnulation
                    factureCotCie.Annule = True
                    factureCotCie.UserAnnulation = tmpUserCreationAnnul
                    factureCotCie.MotifAnnulation = tmpMotifAnnul
                    If Not factureCotCie.SaveToDatabase() Then
                        Return False
                    End If
                    newCot.Reload()
                    factureCot.Annule = False
                    If Not factureCot.SaveToDatabase() Then
                        Return False
                    End If
                    cot.Reload()
                    cot.RecalculTotaux()
                    If Not cot.SaveToDatabase() Then
                        Return False
                    End If
                    factureCot.Annule = True
                    factureCot.UserAnnulation = tmpUserCreationAnnul
                    factureCot.MotifAnnulation = tmpMotifAnnul
                    If Not factureCot.SaveToDatabase() Then
                        Return False
                    End If
                End If

                ' Final recalculation and regeneration for both cotisations, after linking,
                ' billing and cancellation have changed them.
                cot.RecalculTotaux()
                cot.RegenererFacture()
                If Not cot.SaveToDatabase() Then
                    Return False
                End If
                newCot.RecalculTotaux()
                newCot.RegenererFacture()
                If Not newCot.SaveToDatabase() Then
                    Return False
                End If
            Next
            ' Resets the counter for the billing-request phase.
            compteur = 0

            ' Actualisation des demandes de facturation impactées
            Me.ProgressBarInitialize(sbFactureToRegen.Count)
            ' Each distinct billing-request code is loaded once and its bilan recalculated, so the
            ' request reflects the added twin invoices.
            For Each idem As Integer In sbFactureToRegen
                compteur += 1
                Me.ProgressBarSetValue(compteur)
                Me.StatusSetInfo(FormIcons.Processing, "{0} - Actualisation de la demande de facturation n°{1}", typeCot.Libelle, idem)
                Dim dem As DemandeFacturation = DemandeFacturation.Load(idem)
                dem.RecalculateBilan()
                If Not dem.SaveToDatabase() Then
                    Return False
                End If
            Next

            Me.ProgressBarReset()
            Me.StatusSetInfo(FormIcons.Processing, "{0} - Finalisation", typeCot.Libelle)

            ' Runs the queued DELETE statements for the original CVO articles. Any failure stops
            ' the process and returns False.
            While sbSql.Count > 0
                Dim sqlCmd As String = sbSql.Pop()
                If Not db.ExecuteNonQuery(CommandType.Text, sqlCmd).Success Then
                    Return False
                End If
            End While

            ' Both rows use the same DtTermine.
            Dim sqlMaint As String = "INSERT INTO dbo.FAC_MAINTENANCE (TypeOperation, IdEntite, DtTermine) VALUES ('SPLIT_CIE', {0}, '{1}');"
            Dim dtTermine As DateTime = DateTime.Now
            ' Mise à jour pour ne pas traiter à nouveau le type de cotisation initial
            If Not db.ExecuteNonQuery(CommandType.Text, sqlMaint.ToFormatInvariant(typeCot.IdTypeCotisation, db.FormatSqlDate(dtTermine))).Success Then
                ' This row is the one the guard at the top finds on a later run, which causes the
                ' original type to be skipped.
                Return False
            End If
            ' Insertion du nouveau type de cotisation CIE dans la table de maintenance pour suivi
            If Not db.ExecuteNonQuery(CommandType.Text, sqlMaint.ToFormatInvariant(newTypeCot.IdTypeCotisation, db.FormatSqlDate(dtTermine))).Success Then
                ' Recording the new type too means a later split attempt on the '(CIE)' type is
                ' skipped by the same guard.
                Return False
            End If

            Me.StatusClearInfo()
            ' Status is cleared only on success. On failure, the caller clears it.
            Return True

        End Function

#End Region

    End Class

End Namespace
