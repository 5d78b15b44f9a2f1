' Moves year '13' billing records from organisme CRAEL to CARAE inside database transactions,
' reporting progress on the form's status bar and progress bar. Treatment 12 handles non-cancelled
' invoices. It first gathers the contribution types, payment slips and payments linked to them and
' clones the types and slips under CARAE. It then rewrites each invoice, contribution, article
' tariff and edition history, and finally deletes slips left with no payments. Treatment 13
' applies the same per-contribution rewrite to cancelled invoices, but looks up an existing CARAE
' type instead of cloning one. Treatment 14 runs a chain of steps on one shared transaction and
' commits only if each step returns True.
#Region " Options "

Option Explicit On
Option Strict On
Option Infer Off

#End Region

Imports Microsoft.Data.SqlClient
Imports Lordaren.InterServices.Objets
Imports GallaTor
Imports GallaTor.Core
Imports GallaTor.Data
Imports GallaTor.Extensions
Imports GallaTor.Data.SqlServer
Imports GallaTor.Objets.Core
Imports GallaTor.UI.Core
Imports Lordaren.Data
Imports System.Data
Imports Lordaren.Facturation.Objets
Imports GallaTor.Objets.References
Imports GallaTor.Winforms.KryptonToolkit.Forms
Imports Lordaren.Facturation.Editions
Imports Lordaren.Core.Data
Imports GallaTor.Objets.Editions

Namespace Forms.Maintenance
Partial Public NotInheritable Class DiversTraitements
    Inherits BaseForm

#Region " Traitement 12 "

#Region " Structure "

    ''' <summary>
    ''' Returns True only after the commit. Any preSql statements run on the same transaction before
    ''' the selection, so they can change which rows the selection finds.
    ''' </summary>
    Private Function Traitement12_BasculementCotisationsActives(preSql As IList(Of String)) As Boolean

        Dim returnValue As Boolean = False

        Dim db As NewLordarenDataWorker = NewInterServicesDataWorker.NewInstance()
        ' The transaction is opened first so that every later save belongs to it, and so that a
        ' jump to error_retour can undo all of them.
        Dim t As Guid = db.BeginTransaction()

        Me.CursorSetHourglass()

        Me.StatusSetInfo(FormIcons.Processing, "Recherche des cotisations actives")

        If preSql IsNot Nothing AndAlso preSql.Count <> 0 Then
            For Each q As String In preSql
                db.ExecuteNonQuery(CommandType.Text, q)
            Next
        End If

        Dim sql As String = "SELECT cot.* "
        sql += "FROM dbo.FAC_FACTURE fa "
        sql += "INNER JOIN dbo.FAC_COMPL_COTISATION cot ON fa.CdComplCotisation = cot.IdComplCotisation "
        ' Picks the contribution complements of CRAEL invoices for year '13' that have no
        ' CdMuseTitre and are not cancelled (Annule=0). Treatment 13 uses the same query with
        ' Annule=1.
        sql += "WHERE (fa.CdOrganisme='CRAEL' AND fa.Annee='13' AND fa.CdMuseTitre IS NULL AND fa.Annule=0);"

        Dim dt As DataTable = db.GetDataTable(AddressOf Me.HandleBaseFormEvents, CommandType.Text, sql)
        Dim col As CotisationCollection = CotisationCollection.NewInstance
        col.Fill(True, dt)

        Me.StatusSetInfo(FormIcons.Processing, "Recherche des liaisons")

        ' These maps are keyed by id, so a type, slip or payment shared by several contributions
        ' is collected only once. Later the values are replaced by the newly created objects,
        ' which turns each map into an old id to new object lookup.
        Dim d_tc As New Dictionary(Of Integer, TypeCotisation)
        Dim d_bo As New Dictionary(Of Integer, Bordereau)
        Dim d_p As New Dictionary(Of Integer, Paiement)

        For Each cot As Cotisation In col
            If cot.TypeCotisation IsNot Nothing Then
                If Not d_tc.ContainsKey(cot.CodeTypeCotisation) Then
                    d_tc.Add(cot.CodeTypeCotisation, cot.TypeCotisation)
                End If
            End If

            Dim f As Facture = cot.Facture
            If f.Paiements.Count <> 0 Then
                For Each p As Paiement In f.Paiements
                    If Not d_p.ContainsKey(p.IdPaiement) Then
                        d_p.Add(p.IdPaiement, p)
                    End If
                    If p.Bordereau IsNot Nothing Then
                        If Not d_bo.ContainsKey(p.CodeBordereau.GetValueOrDefault) Then
                            d_bo.Add(p.CodeBordereau.GetValueOrDefault, p.Bordereau)
                        End If
                    End If
                Next
            End If
        Next

        Me.StatusSetInfo(FormIcons.Processing, "Cr�ation des nouvelles liaisons")

        ' The keys are copied to a list so the loop can replace dictionary values without
        ' enumerating the dictionary while it changes.
        Dim l_tc As List(Of Integer) = d_tc.Keys.ToList
        For Each idTc As Integer In l_tc
            Dim tcAncien As TypeCotisation = d_tc.Item(idTc)
            ' Builds a fresh type that copies the old type's settings but belongs to CARAE. The
            ' prestation is resolved next, under CARAE, with the same prestation code.
            Dim tcNouveau As New TypeCotisation With {
                .Campagne = tcAncien.Campagne,
                .Espece = tcAncien.Espece,
                .Organisme = Organisme.GetOrganisme("CARAE"),
                .TauxMinRemiseNotifElectronique = tcAncien.TauxMinRemiseNotifElectronique,
                .AvecRemiseNotifElectronique = tcAncien.AvecRemiseNotifElectronique,
                .MinimumNombreBovins = tcAncien.MinimumNombreBovins,
                .MaximumNombreBovins = tcAncien.MaximumNombreBovins,
                .Libelle = tcAncien.Libelle,
                .ModeSelection = tcAncien.ModeSelection,
                .DepartementSelection = tcAncien.DepartementSelection,
                .SousTypeCotisation = tcAncien.SousTypeCotisation,
                .AvecRemboursementN98 = tcAncien.AvecRemboursementN98,
                .FranchiseRemboursementN98 = tcAncien.FranchiseRemboursementN98,
                .DateRechercheActifOC = tcAncien.DateRechercheActifOC,
                .OnlyActifsDateJourTraitement = tcAncien.OnlyActifsDateJourTraitement,
                .AvecForfaitNotificationElectronique = tcAncien.AvecForfaitNotificationElectronique,
                .AvecCotisationCpb = tcAncien.AvecCotisationCpb,
                .AvecDocumentCirculationOC = tcAncien.AvecDocumentCirculationOC,
                .AvecForfaitElevageVolaille = tcAncien.AvecForfaitElevageVolaille,
                .AvecDetailVolaille = tcAncien.AvecDetailVolaille,
                .AvecFactBouclesN10 = tcAncien.AvecFactBouclesN10,
                .AvecFactBouclesR2Elec = tcAncien.AvecFactBouclesR2Elec,
                .NombreBovinsArrondi = tcAncien.NombreBovinsArrondi,
                .AvecArticleFacultatif = tcAncien.AvecArticleFacultatif,
                .TitreArticleFacultatif = tcAncien.TitreArticleFacultatif
            }
            tcNouveau.Prestation = Prestation.GetPrestation(tcNouveau.Organisme, tcAncien.Prestation.CodePrestation)

            ' Articles are recreated in ascending IdTypeCotisationArticle order, so the new type
            ' keeps the original article order. Each tariff is loaded for CARAE at the first day
            ' of the campaign.
            For Each a As TypeCotisationArticle In tcAncien.Articles.OrderBy(Function(a1) a1.IdTypeCotisationArticle)
                Dim code_categorie As String = a.TarifArticle.CodeCategorie
                Dim code_reference As String = CStr(a.TarifArticle.CodeReference)

                ' Only for species BO: category IPGOC with reference FORF_ELEV becomes IPGBO /
                ' FORF_ELEVA. Any other combination keeps its codes, for example IPGOC / FORF_ELEV
                ' on a non-BO species.
                If tcNouveau.Espece.ValRef = "BO" And code_categorie = "IPGOC" And code_reference = "FORF_ELEV" Then
                    '!!ATTENTION DONNEE EN DUR!!
                    code_categorie = "IPGBO"
                    code_reference = "FORF_ELEVA"
                End If
                Dim nouvellArtTypeCot As New TypeCotisationArticle With {
                    .ModeDecompte = a.ModeDecompte,
                    .TarifArticle = TarifArticle.Load(DateOnly.FromDateTime(tcAncien.Campagne.PremierJour), "CARAE", code_categorie, code_reference),
                    .QuantiteFixe = a.QuantiteFixe,
                    .Facultatif = a.Facultatif
                }
                tcNouveau.Articles.Add(nouvellArtTypeCot)
            Next

            If Not tcNouveau.SaveToDatabase Then GoTo error_retour
            ' The type is reloaded after saving, so the object holds the stored row whose
            ' IdTypeCotisation the UPDATE on FAC_COMPL_COTISATION uses later.
            If Not tcNouveau.Reload Then GoTo error_retour

            ' From here on, d_tc maps the old type id to the new type. Slips and contributions
            ' look up their new type through their old CodeTypeCotisation.
            d_tc(idTc) = tcNouveau
        Next
        Dim l_bo As List(Of Integer) = d_bo.Keys.ToList
        For Each idBo As Integer In l_bo
            Dim boNouveau As New Bordereau
            Dim boAncien As Bordereau = d_bo.Item(idBo)
            ' A single validated slip stops the whole run, and everything done so far is rolled
            ' back.
            If boAncien.HasValidation Then
                UserMessage.MessageCritical("Bordereau valid� !", "Le bordereau {0} ne peut �tre transf�r� car il est valid�. Veuillez d'abord �ter la validation.", boAncien.LibelleNumeroBordereauComplet)
                GoTo error_retour
            End If
            boNouveau.AnneeComptable = boAncien.AnneeComptable
            boNouveau.TypeBordereau = boAncien.TypeBordereau
            boNouveau.DateEmission = boAncien.DateEmission
            boNouveau.Organisme = Organisme.GetOrganisme("CARAE")
            ' The old slip's type must be one of the collected types; Item throws
            ' KeyNotFoundException for an id missing from the map.
            boNouveau.TypeCotisation = d_tc.Item(boAncien.CodeTypeCotisation.GetValueOrDefault)
            boNouveau.ModeTri = boAncien.ModeTri
            ' CodeBordereau is nullable, so payments without a slip compare as Nothing and are
            ' skipped. Each matching payment has its slip code set to 0 and is then added to the
            ' new slip.
            For Each p2 As Paiement In d_p.Values
                If p2.CodeBordereau = boAncien.IdBordereau Then
                    p2.CodeBordereau = 0
                    boNouveau.Paiements.Add(p2)
                End If
            Next

            ' The slip is saved, its totals are computed, and it is saved again to store those
            ' totals. It is then reloaded.
            If Not boNouveau.SaveToDatabase Then GoTo error_retour
            boNouveau.CalculerTotaux()
            If Not boNouveau.SaveToDatabase Then GoTo error_retour
            If Not boNouveau.Reload Then GoTo error_retour

            ' d_bo keeps the old slip ids as keys. The clean-up phase later loads slips by these
            ' old ids.
            d_bo(idBo) = boNouveau
        Next

        Me.StatusSetInfo(FormIcons.Processing, "Basculement des cotisations actives")
        ' The progress bar is sized to the contribution count and advances from 1 up to that
        ' count, once per contribution.
        Me.ProgressBarInitialize(col.Count)
        Dim pb As Integer = 1

        For Each co As Cotisation In col
            Dim p As Prestation = Prestation.GetPrestation(Organisme.GetOrganisme("CARAE"), co.Prestation.CodePrestation)
            Dim tco As TypeCotisation = d_tc.Item(co.CodeTypeCotisation)

            ' The invoice and its complement are re-pointed with direct UPDATE statements on the
            ' same transaction. The Reload that follows lets co pick up the new organisme,
            ' prestation and type.
            If Not db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_FACTURE SET CdOrganisme='CARAE', CdPrestation={0} WHERE IdFacture={1};".ToFormatInvariant(p.IdPrestation, co.Facture.IdFacture)).Success Then
                GoTo error_retour
            End If
            If Not db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_COMPL_COTISATION SET CdOrganisme='CARAE', CdTypeCotisation={0} WHERE IdComplCotisation={1};".ToFormatInvariant(tco.IdTypeCotisation, co.IdComplementCotisation)).Success Then
                GoTo error_retour
            End If
            If Not co.Reload Then
                GoTo error_retour
            End If

            Dim fac As Facture = co.Facture
            ' Each article of the reloaded invoice gets the CARAE tariff valid at the invoice's
            ' DateValeur, whereas the cloned type articles used the campaign's first day. The same
            ' BO remapping applies.
            For Each a As Article In fac.Articles
                Dim code_categorie As String = a.TarifArticle.CodeCategorie
                Dim code_reference As String = CStr(a.TarifArticle.CodeReference)

                If tco.Espece.ValRef = "BO" And code_categorie = "IPGOC" And code_reference = "FORF_ELEV" Then
                    '!!ATTENTION DONNEE EN DUR!!
                    code_categorie = "IPGBO"
                    code_reference = "FORF_ELEVA"
                End If
                Dim tarif As TarifArticle = TarifArticle.Load(fac.DateValeur, "CARAE", code_categorie, code_reference)
                a.TarifArticle = tarif
                If Not a.SaveToDatabase Then GoTo error_retour
            Next

            If co.Editions IsNot Nothing Then
                For Each i As EditHistoViewFact In co.Editions
                    Dim h As EditHistoFact = EditHistoFact.Load(i.Id)
                    h.CodeOrganisme = "CARAE"
                    ' Each edition history record moves to CARAE and has its model code raised by
                    ' 20000; for example, 15 becomes 20015.
                    h.CodeModele += 20000
                    If Not h.SaveToDatabase Then GoTo error_retour
                Next
            End If

            ' The contribution is saved, reloaded, and saved again after
            ' DeterminerPrelevementAuto, so the automatic-debit decision is made on the reloaded
            ' state.
            If Not co.SaveToDatabase Then GoTo error_retour
            co.Reload()
            co.DeterminerPrelevementAuto()
            If Not co.SaveToDatabase Then GoTo error_retour
            Me.ProgressBarSetValue(pb)
            pb += 1
        Next
        Me.ProgressBarReset()

        Me.StatusSetInfo(FormIcons.Processing, "Suppression des bordereaux superflus")
        ' Reloads each old slip by its id. A slip whose payments were all moved to its clone has
        ' none left, so it is deleted; both Delete and the following save must succeed.
        l_bo = d_bo.Keys.ToList
        For Each idBo As Integer In l_bo
            Dim bo As Bordereau = Bordereau.Load(idBo)
            If bo.Paiements.Count = 0 Then
                If Not bo.Delete Then GoTo error_retour
                If Not bo.SaveToDatabase Then GoTo error_retour
            End If
        Next

        Me.StatusSetInfo(FormIcons.Disquette, "Validation de la transaction")
        db.CommitTransaction(t)
        returnValue = True
        GoTo fin
' Every failure path lands here. It rolls the transaction back, shows the error, and then falls
' through to fin.
error_retour:
        Me.StatusSetInfo(FormIcons.CroixRouge, "Annulation de la transaction")
        db.RollbackTransaction(t)
        UserMessage.MessageCritical("Erreur de sauvegarde", "Une erreur s'est produite lors de la sauvegarde. Le processus de maintenance va s'arr�ter.")
        returnValue = False
' Reached by both the commit and the rollback path, so the status bar and the cursor are always
' restored.
fin:
        Me.ResetAllStatusInfo()
        Me.CursorSetDefaut()

        Return returnValue
    End Function

#End Region

#End Region

#Region " Traitement 13 "

#Region " Ex�cution "

    ''' <summary>
    ''' Runs with no pre-statements. It only reports success, because the function has already shown
    ''' its own error message on failure.
    ''' </summary>
    Private Sub Traitement13()
        Dim r As Boolean = Traitement13_BasculementCotisationsCloturees(Nothing)
        If r Then
            UserMessage.MessageInformation("Fin de maintenance", "L'op�ration de maintenance est termin�e")
        End If
    End Sub

#End Region

#Region " Structure "

    ''' <summary>
    ''' Applies the same per-contribution rewrite as Treatment 12, but to cancelled invoices. No
    ''' types or slips are cloned and no slip clean-up follows. Returns True only after the commit.
    ''' </summary>
    Private Function Traitement13_BasculementCotisationsCloturees(preSql As IList(Of String)) As Boolean

        Dim returnValue As Boolean = False

        Dim db As NewLordarenDataWorker = NewInterServicesDataWorker.NewInstance()
        Dim t As Guid = db.BeginTransaction()

        Me.CursorSetHourglass()

        Me.StatusSetInfo(FormIcons.Processing, "Recherche des cotisations clotur�es")

        If preSql IsNot Nothing AndAlso preSql.Count <> 0 Then
            For Each q As String In preSql
                db.ExecuteNonQuery(CommandType.Text, q)
            Next
        End If

        Dim sql As String = "SELECT cot.* "
        sql += "FROM dbo.FAC_FACTURE fa "
        sql += "INNER JOIN dbo.FAC_COMPL_COTISATION cot ON fa.CdComplCotisation = cot.IdComplCotisation "
        ' Annule=1 selects the cancelled invoices, the counterpart of the Annule=0 query in
        ' Treatment 12.
        sql += "WHERE (fa.CdOrganisme='CRAEL' AND fa.Annee='13' AND fa.CdMuseTitre IS NULL AND fa.Annule=1);"

        Dim dt As DataTable = db.GetDataTable(AddressOf Me.HandleBaseFormEvents, CommandType.Text, sql)
        Dim col As CotisationCollection = CotisationCollection.NewInstance
        col.Fill(True, dt)

        Me.StatusSetInfo(FormIcons.Processing, "Basculement des cotisations clotur�es")
        Me.ProgressBarInitialize(col.Count)
        Dim pb As Integer = 1

        For Each co As Cotisation In col
            Dim p As Prestation = Prestation.GetPrestation(Organisme.GetOrganisme("CARAE"), co.Prestation.CodePrestation)
            ' This needs a CARAE type to already exist for the year, species and sub-type, with
            ' department 0. If the load finds none, the move is rolled back.
            Dim tco As TypeCotisation = TypeCotisation.Load(co.Annee, co.CodeEspece, "CARAE", CType(0, Departement), co.CodeSousTypeCotisation)
            If tco Is Nothing Then GoTo error_retour

            If Not db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_FACTURE SET CdOrganisme='CARAE', CdPrestation={0} WHERE IdFacture={1};".ToFormatInvariant(p.IdPrestation, co.Facture.IdFacture)).Success Then
                GoTo error_retour
            End If
            If Not db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_COMPL_COTISATION SET CdOrganisme='CARAE', CdTypeCotisation={0} WHERE IdComplCotisation={1};".ToFormatInvariant(tco.IdTypeCotisation, co.IdComplementCotisation)).Success Then
                GoTo error_retour
            End If
            If Not co.Reload Then
                GoTo error_retour
            End If

            Dim fac As Facture = co.Facture
            For Each a As Article In fac.Articles
                Dim code_categorie As String = a.TarifArticle.CodeCategorie
                Dim code_reference As String = CStr(a.TarifArticle.CodeReference)

                ' The type here comes from TypeCotisation.Load rather than from a cloned map, but
                ' the BO remapping of IPGOC / FORF_ELEV is the same.
                If tco.Espece.ValRef = "BO" And code_categorie = "IPGOC" And code_reference = "FORF_ELEV" Then
                    '!!ATTENTION DONNEE EN DUR!!
                    code_categorie = "IPGBO"
                    code_reference = "FORF_ELEVA"
                End If
                Dim tarif As TarifArticle = TarifArticle.Load(fac.DateValeur, "CARAE", code_categorie, code_reference)
                a.TarifArticle = tarif
                If Not a.SaveToDatabase Then GoTo error_retour
            Next

            If co.Editions IsNot Nothing Then
                For Each i As EditHistoViewFact In co.Editions
                    Dim h As EditHistoFact = EditHistoFact.Load(i.Id)
                    h.CodeOrganisme = "CARAE"
                    ' Same shift as in Treatment 12: the model code grows by 20000.
                    h.CodeModele += 20000
                    If Not h.SaveToDatabase Then GoTo error_retour
                Next
            End If

            ' Saved, reloaded and saved again around DeterminerPrelevementAuto, as in Treatment
            ' 12.
            If Not co.SaveToDatabase Then GoTo error_retour
            co.Reload()
            co.DeterminerPrelevementAuto()
            If Not co.SaveToDatabase Then GoTo error_retour
            Me.ProgressBarSetValue(pb)
            pb += 1
        Next
        Me.ProgressBarReset()

        Me.StatusSetInfo(FormIcons.Disquette, "Validation de la transaction")
        db.CommitTransaction(t)
        returnValue = True
        GoTo fin
' On any failure this rolls back every update made for earlier contributions as well as the
' current one.
error_retour:
        Me.StatusSetInfo(FormIcons.CroixRouge, "Annulation de la transaction")
        db.RollbackTransaction(t)
        UserMessage.MessageCritical("Erreur de sauvegarde", "Une erreur s'est produite lors de la sauvegarde. Le processus de maintenance va s'arr�ter.")
        returnValue = False
fin:
        Me.ResetAllStatusInfo()
        Me.CursorSetDefaut()

        Return returnValue
    End Function

#End Region

#End Region

#Region " Traitement 14 "

#Region " Ex�cution "

    ''' <summary>
    ''' One transaction is opened here and the same worker is passed to each step. AndAlso stops at
    ''' the first step that returns False, so the later steps do not run and the rollback branch is
    ''' taken.
    ''' </summary>
    Private Sub Traitement14()
        Dim db As NewLordarenDataWorker = NewInterServicesDataWorker.NewInstance()
        Dim t As Guid = db.BeginTransaction()
        If Traitement14_CreationTypeCotisationTransfertATM(db) AndAlso
           Traitement14_RattachementCotisationATM(db) AndAlso
           Traitement14_NettoyageRestes(db) AndAlso
           Traitement14_Divers(db) Then

            db.CommitTransaction(t)
            UserMessage.MessageInformation("Fin de maintenance", "L'op�ration de maintenance est termin�e")
        Else
            db.RollbackTransaction(t)
            UserMessage.MessageWarning("Maintenance annul�e", "L'op�ration de maintenance est annul�e suite � une erreur dans le traitement")
        End If
    End Sub

#End Region

#Region " Param�trage "

#End Region

#Region " Structure "

    Private Function Traitement14_CreationTypeCotisationTransfertATM(db As NewLordarenDataWorker) As Boolean
        Dim returnValue As Boolean = False

        ' DISTINCT returns each type of a contribution with a CdTransfertDetteAtm only once, even
        ' when many contributions share that type.
        Const SQL_DATAS As String = "SELECT DISTINCT t.* FROM dbo.V_FAC_FACTURE_COTISATION c INNER JOIN dbo.FAC_TYPE_COTISATION t ON (c.CdTypeCotisation = t.IdTypeCotisation) WHERE c.CdTransfertDetteAtm IS NOT NULL;"
        Dim dt As DataTable = db.GetDataTable(AddressOf Me.HandleBaseFormEvents, CommandType.Text, SQL_DATAS)
        ' An empty or missing result counts as a failure. The function returns False, which makes
        ' Treatment 14 roll back and skip its remaining steps.
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            UserMessage.MessageCritical("Erreur de chargement", "Le chargement des types de cotisation transf�r�s � l'ATM n'a retourn� aucune ligne.")
            returnValue = False
        Else
            Dim col As TypeCotisationCollection = TypeCotisationCollection.NewInstance
            col.Fill(True, dt)

            For Each t As TypeCotisation In col
                ' The first type that fails makes the function return False at once, leaving the
                ' remaining types untouched. The caller's rollback then decides the outcome of the
                ' whole run.
                If Not t.CreateTypeCotisationPourTransfertAtm Then
                    UserMessage.MessageCritical("Erreur", "Une erreur s'est produite dans la cr�ation du type de cotisation rattach� au type de cotisation principal (ID : {0}).", t.IdTypeCotisation)
                    Return False
                End If
            Next
            ' Reached only when every loaded type has succeeded.
            returnValue = True
        End If

        Return returnValue
    End Function

#End Region

#End Region

End Class
End Namespace
