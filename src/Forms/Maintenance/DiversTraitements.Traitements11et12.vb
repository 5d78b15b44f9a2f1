' Maintenance steps on the DiversTraitements form that move direct-debit authorisations and active
' orders from one organism to another. Each step gets a new data worker, loads rows with a SQL
' query, and fills an updatable collection. It then edits the objects in a loop while updating the
' status text and progress bar, saves, and returns a Boolean. The authorisation steps close old
' authorisations, create replacements for the target organism, fill in missing IBANs and put
' _TXT_FICTIF into empty BIC fields, which a later step sets back to NULL. Traitement12 hands SQL
' corrections to the order transfer, which runs them right after opening its transaction, and then
' calls the contribution transfer only when the order transfer succeeds.
Imports System.Text
Imports GallaTor
Imports GallaTor.Data
Imports GallaTor.Data.SqlServer
Imports GallaTor.Extensions
Imports GallaTor.Objets
Imports GallaTor.Objets.Editions
Imports GallaTor.UI
Imports GallaTor.UI.Core
Imports Lordaren.Core.Data
Imports Lordaren.Data
Imports Lordaren.Extensions
Imports Lordaren.Facturation.Editions
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Controls
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Referentiels
Imports Lordaren.InterServices.Objets
Imports Lordaren.Objets

Namespace Forms.Maintenance
Partial Public NotInheritable Class DiversTraitements
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    ''' <summary>
    ''' Sets the end date of every open authorisation to its holder's activity end date. It stops
    ''' before saving anything as soon as one authorisation cannot be closed that way.
    ''' </summary>
    Private Function Traitement11_VerfificationAdhPrelActives() As Boolean
        Dim result As Boolean = False
        Dim idb As NewLordarenDataWorker = NewInterServicesDataWorker.NewInstance()

        Me.CursorSetHourglass()

        Me.StatusSetInfo(FormIcons.Processing, "Recherche des autorisations de prélèvement actives")
        Dim sql As String = "SELECT * FROM dbo.FAC_ADH_PREL_AUTO WHERE (DtFinAutorisation IS NULL)"
        Dim dt As DataTable = idb.GetDataTable(AddressOf Me.HandleBaseFormEvents, CommandType.Text, sql)

        Dim cl As AdhesionPrelAutoCollection = AdhesionPrelAutoCollection.NewInstance()
        ' The collection must be updatable so that SaveToDatabase writes back the end dates set in
        ' the loop.
        cl.Fill(updatable:=True, dt)

        Me.StatusSetInfo(FormIcons.Processing, "Vérification des autorisations de prélèvement actives")
        Me.ProgressBarInitialize(cl.Count)
        Dim i As Integer = 1
        For Each aut As AdhesionPrelAuto In cl
            Dim t As Tiers = aut.Tiers
            ' DateOnly.MinValue means the holder has no activity end date, so the authorisation is
            ' left open.
            If t.DateFinActivite <> DateOnly.MinValue Then
                ' If the authorisation starts before the activity end, it is closed at that end
                ' date. If it starts on or after it, closing it would give an empty period, so the
                ' run jumps to the exit with False and the save below is skipped.
                If aut.DateDebutAutorisation < t.DateFinActivite Then
                    aut.DateFinAutorisation = t.DateFinActivite
                Else
                    UserMessage.MessageCritical("Autorisation de prélèvement à rectifier manuellement", _
                                                "Le cheptel {0} comporte des autorisations de prélèvement incohérentes qu'il faut corriger manuellement avant de poursuivre.", _
                                                aut.FormattedNumeroTiers)
                    GoTo EndTraitement
                End If
            End If
            Me.ProgressBarSetValue(i)
            i += 1
        Next
        Me.ProgressBarReset()

        Me.StatusSetInfo(FormIcons.Disquette, "Validation des mises à jour détectées")
        ' The save only happens after the whole loop succeeds, so an inconsistent record blocks
        ' every change.
        If Not cl.SaveToDatabase() Then
            UserMessage.MessageCritical("Erreur de sauvegarde", "Une erreur s'est produite lors de la sauvegarde. " & _
                                        "Le processus de maintenance va s'arrêter.")
            GoTo EndTraitement
        End If

        result = True
EndTraitement:
        Me.ResetAllStatusInfo()
        Me.CursorSetDefaut()
        Return result
    End Function

    ''' <summary>
    ''' Closes the source organism's open authorisations at a fixed cut-off date and builds matching
    ''' authorisations for the target organism in a second collection.
    ''' </summary>
    Private Function Traitement11_BasculementAdhPrelActives() As Boolean
        Dim result As Boolean = False
        Dim idb As NewLordarenDataWorker = NewInterServicesDataWorker.NewInstance()

        Me.CursorSetHourglass()

        Me.StatusSetInfo(FormIcons.Processing, "Recherche des autorisations de prélèvement actives")
        Dim sql As String = "SELECT * FROM dbo.FAC_ADH_PREL_AUTO WHERE (DtFinAutorisation IS NULL) AND (CdOrganisme='CRAEL')"
        Dim dt As DataTable = idb.GetDataTable(AddressOf Me.HandleBaseFormEvents, CommandType.Text, sql)

        Dim cl As AdhesionPrelAutoCollection = AdhesionPrelAutoCollection.NewInstance()
        cl.Fill(updatable:=True, dt)

        Me.StatusSetInfo(FormIcons.Processing, "Basculement des autorisations de prélèvement actives")
        Me.ProgressBarInitialize(cl.Count)
        Dim i As Integer = 1

        Dim newCl As AdhesionPrelAutoCollection = AdhesionPrelAutoCollection.NewInstance()
        For Each aut As AdhesionPrelAuto In cl
            ' modifie means "a replacement is needed". It stays True when the holder is still
            ' active, or when the holder's activity ends on or after the cut-off.
            Dim modifie As Boolean = True
            Dim t As Tiers = aut.Tiers
            If t.DateFinActivite = DateOnly.MinValue Then
                aut.DateFinAutorisation = New DateOnly(2013, 6, 30)
            ElseIf t.DateFinActivite < New DateOnly(2013, 6, 30) Then
                aut.DateFinAutorisation = t.DateFinActivite
                modifie = False
            Else
                aut.DateFinAutorisation = New DateOnly(2013, 6, 30)
            End If
            If modifie Then
                ' The replacement uses the target organism's category with the same code. If that
                ' category doesn't exist, the old authorisation is still closed but gets no
                ' successor.
                Dim newCatPrest As CategoriePrestation = CategoriePrestation.GetCategoriePrestation(Organisme.GetOrganisme("CARAE"), aut.CodeCategoriePrestation)
                If newCatPrest IsNot Nothing Then
                    Dim newAut As New AdhesionPrelAuto(Organisme.GetOrganisme("CARAE"), newCatPrest, aut.NumeroTiers) With {.CodeBanque = aut.CodeBanque, _
                                                                                                                                    .CodeGuichet = aut.CodeGuichet, _
                                                                                                                                    .NumCompte = aut.NumCompte, _
                                                                                                                                    .CleRib = aut.CleRib, _
                                                                                                                                    .NomBanque = aut.NomBanque, _
                                                                                                                                    .Bic = aut.Bic, _
                                                                                                                                    .Observations = "Créé automatique par transfert de la CRA vers la CARA."}
                    ' The IBAN is computed from the bank fields copied just above, so those fields
                    ' must be set before this call.
                    newAut.CalculeIban()
                    If String.IsNullOrEmpty(newAut.Bic) Then
                        'A déterminer manuellement
                        newAut.Bic = _TXT_FICTIF
                    End If
                    ' The new start is the latest of the old start, the activity start and a fixed
                    ' floor date. For example, an old start before the floor and an activity start
                    ' before the floor both give the floor date.
                    Dim dte As DateOnly = aut.DateDebutAutorisation
                    If t.DateDebutActivite > dte Then dte = t.DateDebutActivite
                    If dte < New DateOnly(2012, 7, 1) Then dte = New DateOnly(2012, 7, 1)
                    newAut.DateDebutAutorisation = dte
                    ' When the holder is still active, this copies DateOnly.MinValue, so the
                    ' replacement stays open.
                    newAut.DateFinAutorisation = t.DateFinActivite
                    newCl.Add(newAut)

                End If
            End If

            Me.ProgressBarSetValue(i)
            i += 1
        Next
        Me.ProgressBarReset()

        Me.StatusSetInfo(FormIcons.Disquette, "Validation des mises à jour détectées")
        ' The closed originals are saved before the new ones are created. A failure in either save
        ' ends the step with False.
        If Not cl.SaveToDatabase() Then
            UserMessage.MessageCritical("Erreur de sauvegarde", "Une erreur s'est produite lors de la sauvegarde. " & _
                                        "Le processus de maintenance va s'arrêter.")
            GoTo EndTraitement
        End If
        If Not newCl.SaveToDatabase() Then
            UserMessage.MessageCritical("Erreur de sauvegarde", "Une erreur s'est produite lors de la sauvegarde. " & _
                                        "Le processus de maintenance va s'arrêter.")
            GoTo EndTraitement
        End If

        result = True
EndTraitement:
        Me.ResetAllStatusInfo()
        Me.CursorSetDefaut()
        Return result
    End Function

    ''' <summary>
    ''' Fills in the IBAN for every authorisation that lacks one. It also pulls each authorisation's
    ''' dates inside the holder's activity period before saving.
    ''' </summary>
    Private Function Traitement11_RecalculIbanManquants() As Boolean
        Dim result As Boolean = False
        Dim idb As NewLordarenDataWorker = NewInterServicesDataWorker.NewInstance()

        Me.CursorSetHourglass()

        Me.StatusSetInfo(FormIcons.Processing, "Recherche des autorisations de prélèvement sans IBAN")
        Dim sql As String = "SELECT * FROM dbo.FAC_ADH_PREL_AUTO WHERE (Iban IS NULL)"
        Dim dt As DataTable = idb.GetDataTable(AddressOf Me.HandleBaseFormEvents, CommandType.Text, sql)

        Dim cl As AdhesionPrelAutoCollection = AdhesionPrelAutoCollection.NewInstance()
        cl.Fill(updatable:=True, dt)

        Me.StatusSetInfo(FormIcons.Processing, "Recalcul des IBAN")
        Me.ProgressBarInitialize(cl.Count)
        Dim listeIncoherente As New StringBuilder
        Dim i As Integer = 1
        For Each aut As AdhesionPrelAuto In cl
            Dim t As Tiers = aut.Tiers
            aut.CalculeIban()
            ' An empty BIC gets _TXT_FICTIF. Traitement11_EnleveBicTemporaire later puts those
            ' values back to NULL.
            If String.IsNullOrEmpty(aut.Bic) Then aut.Bic = _TXT_FICTIF
            ' Example: an activity that ended before the authorisation's end makes the
            ' authorisation end at the activity end instead.
            If t.DateFinActivite <> DateOnly.MinValue And aut.DateFinAutorisation > t.DateFinActivite Then
                aut.DateFinAutorisation = t.DateFinActivite
            End If
            ' The start is raised to the activity start. Together with the clamp above, this can
            ' leave an end on or before the start, which the next check catches.
            If aut.DateDebutAutorisation < t.DateDebutActivite Then
                aut.DateDebutAutorisation = t.DateDebutActivite
            End If
            ' A dated period that ends on or before its start is listed and the record reloaded; any
            ' listed record stops the run before saving.
            If aut.DateFinAutorisation <> DateOnly.MinValue AndAlso aut.DateFinAutorisation <= aut.DateDebutAutorisation Then
                If listeIncoherente.Length > 0 Then
                    listeIncoherente.Append(", ")
                End If
                listeIncoherente.Append(aut.FormattedNumeroTiers)
                aut.Reload()
            End If
            Me.ProgressBarSetValue(i)
            i += 1
        Next
        Me.ProgressBarReset()

        ' Every inconsistent holder is collected before stopping, so the user sees the whole list
        ' in one message.
        If listeIncoherente.Length > 0 Then
            UserMessage.MessageCritical("Autorisation de prélèvement à rectifier manuellement", _
                                        "Les cheptels {0} comportent des autorisations de prélèvement incohérentes qu'il faut corriger manuellement avant de poursuivre.", _
                                        listeIncoherente.ToString)
            GoTo EndTraitement
        End If

        Me.StatusSetInfo(FormIcons.Disquette, "Validation des mises à jour détectées")
        If Not cl.SaveToDatabase() Then
            UserMessage.MessageCritical("Erreur de sauvegarde", "Une erreur s'est produite lors de la sauvegarde. " & _
                                        "Le processus de maintenance va s'arrêter.")
            GoTo EndTraitement
        End If

        result = True
EndTraitement:
        Me.ResetAllStatusInfo()
        Me.CursorSetDefaut()
        Return result
    End Function

    ''' <summary>
    ''' Runs a single UPDATE that puts BIC back to NULL wherever it holds _TXT_FICTIF. It returns
    ''' True without checking the outcome of the statement.
    ''' </summary>
    Private Function Traitement11_EnleveBicTemporaire() As Boolean
        Me.CursorSetHourglass()
        Dim idb As NewLordarenDataWorker = NewInterServicesDataWorker.NewInstance()

        Me.StatusSetInfo(FormIcons.Processing, "Suppression des BIC temporaires")
        idb.ExecuteNonQuery(AddressOf Me.HandleBaseFormEvents, CommandType.Text, "UPDATE FAC_ADH_PREL_AUTO SET Bic=NULL WHERE Bic='{0}';".ToFormatInvariant(_TXT_FICTIF))

        Me.StatusClearInfo()
        Me.CursorSetDefaut()

        Return True
    End Function

    ''' <summary>
    ''' Moves every order behind a to-invoice entry of the source organism to the target organism,
    ''' with its lot, prices and edition history. The work happens in one transaction that is
    ''' committed only when every save succeeds.
    ''' </summary>
    Private Function Traitement11_BasculementCommandesActives(preSql As IList(Of String)) As Boolean
        Dim result As Boolean = False
        Dim idb As NewLordarenDataWorker = NewInterServicesDataWorker.NewInstance()
        Dim id As Guid = idb.BeginTransaction()

        Me.CursorSetHourglass()

        Me.StatusSetInfo(FormIcons.Processing, "Recherche des commandes actives")

        ' The optional statements run on the same worker right after BeginTransaction and before
        ' the selection, so the orders they change are seen in their new state.
        If preSql IsNot Nothing AndAlso preSql.Count <> 0 Then
            For Each sql As String In preSql
                idb.ExecuteNonQuery(CommandType.Text, sql)
            Next
        End If

        Dim sql1 As String = "SELECT cde.* "
        sql1 &= "FROM (dbo.V_FAC_A_FACTURER fx INNER JOIN dbo.FAC_FACTURE fa "
        sql1 &= "ON fx.IDFacture = fa.IdFacture) "
        sql1 &= "INNER JOIN dbo.FAC_CDE_COMMANDE cde ON fa.CdCommande = cde.IdCommande "
        sql1 &= "WHERE fx.CdOrganisme='CRAEL';"
        Dim dt As DataTable = idb.GetDataTable(AddressOf Me.HandleBaseFormEvents, CommandType.Text, sql1)

        Dim cl As CommandeCollection = CommandeCollection.NewInstance()
        cl.Fill(updatable:=True, dt)

        Me.StatusSetInfo(FormIcons.Processing, "Recherche des liaisons")
        ' The dictionary is keyed by the old lot id, so each shared lot is copied only once,
        ' however many orders point to it.
        Dim listeLot As New Dictionary(Of Integer, LotCde)
        For Each c As Commande In cl
            If c.LotCommandes IsNot Nothing Then
                If Not listeLot.ContainsKey(c.CodeLotCommandes) Then
                    listeLot.Add(c.CodeLotCommandes, c.LotCommandes)
                End If
            End If
        Next

        Me.StatusSetInfo(FormIcons.Processing, "Création des nouvelles liaisons")
        ' The keys are copied into a list so the loop can replace dictionary values while it walks
        ' the ids.
        Dim newLotId As List(Of Integer) = listeLot.Keys.ToList
        For Each pk As Integer In newLotId
            Dim oldLot As LotCde = listeLot(pk)
            Dim newLot As New LotCde With {.Annee = oldLot.Annee, _
                                           .Organisme = Organisme.GetOrganisme("CARAE"), _
                                           .CategorieLot = CategoriePrestation.GetCategoriePrestation(Organisme.GetOrganisme("CARAE"), oldLot.CodeCategorieLot), _
                                           .Commentaire = oldLot.Commentaire, _
                                           .DateCreation = oldLot.DateCreation, _
                                           .ReferenceExterne = oldLot.ReferenceExterne}
            If Not newLot.SaveToDatabase() Then GoTo EchecTraitement
            listeLot(pk) = newLot
        Next


        Me.StatusSetInfo(FormIcons.Processing, "Basculement des commandes actives")
        Me.ProgressBarInitialize(cl.Count)
        Dim i As Integer = 1
        For Each c As Commande In cl
            'Changement d'organisme
            c.Organisme = Organisme.GetOrganisme("CARAE")
            'Recherche de la prestation équivalente CARAE
            Dim newPrest As Prestation = Prestation.GetPrestation(c.Organisme, c.Prestation.CodePrestation)
            ' The target organism's prestation is looked up by the same code. The order must
            ' already point to the new organism for this lookup.
            c.Prestation = newPrest
            'Liaisons
            If c.LotCommandes IsNot Nothing Then
                Dim newPkLot As Integer = listeLot(c.CodeLotCommandes).IdLotCommande
                c.CodeLotCommandes = newPkLot
            End If
            'Articles
            For Each art As CdeArticle In c.Articles
                ' Each article's price reference is reloaded for the target organism at the
                ' order's value date, keeping the same category and reference codes.
                Dim newTarifRefArticle As TarifArticle = TarifArticle.Load(c.DateValeur, _
                                                                           "CARAE", _
                                                                           art.TarifArticle.CodeCategorie, _
                                                                           art.TarifArticle.CodeReference)
                art.TarifArticle = newTarifRefArticle
                If Not art.SaveToDatabase() Then GoTo EchecTraitement
            Next
            'Editions
            If c.Editions IsNot Nothing Then
                For Each ed As EditHistoViewFact In c.Editions
                    ' The history record is loaded by id from the view row, and the changes are
                    ' saved on that record.
                    Dim newTarifEd As EditHistoFact = EditHistoFact.Load(ed.Id)
                    newTarifEd.CodeOrganisme = "CARAE"
                    newTarifEd.CodeModele += 20000
                    If Not newTarifEd.SaveToDatabase() Then GoTo EchecTraitement
                Next
            End If

            ' The invoice is regenerated and saved first. The reload then makes
            ' DeterminerPrelevementAuto work from the stored order, which needs a second save.
            If Not c.RegenererFacture() Then GoTo EchecTraitement
            If Not c.SaveToDatabase() Then GoTo EchecTraitement

            c.Reload()
            c.DeterminerPrelevementAuto()
            If Not c.SaveToDatabase() Then GoTo EchecTraitement

            Me.ProgressBarSetValue(i)
            i += 1
        Next
        Me.ProgressBarReset()

        Me.StatusSetInfo(FormIcons.Processing, "Suppression des lots superflus")
        ' The keys are still the old lot ids, so this reloads the old lots and deletes the ones
        ' left with no orders after the transfer.
        newLotId = listeLot.Keys.ToList
        For Each pk As Integer In newLotId
            Dim lot As LotCde = LotCde.Load(pk)
            If lot.Commandes.Count = 0 Then
                If Not lot.Delete Then GoTo EchecTraitement
                If Not lot.SaveToDatabase() Then GoTo EchecTraitement
            End If
        Next

        Me.StatusSetInfo(FormIcons.Disquette, "Validation de la transaction")
        idb.CommitTransaction(id)
        result = True
        GoTo EndTraitement
' Reached by any failed save. It rolls back the transaction opened at the start, then falls
' through to the common cleanup with False.
EchecTraitement:
        Me.StatusSetInfo(FormIcons.CroixRouge, "Annulation de la transaction")
        idb.RollbackTransaction(id)
        UserMessage.MessageCritical("Erreur de sauvegarde", "Une erreur s'est produite lors de la sauvegarde. " & _
                                    "Le processus de maintenance va s'arrêter.")
        result = False
EndTraitement:
        Me.ResetAllStatusInfo()
        Me.CursorSetDefaut()
        Return result
    End Function

    Private Sub Traitement12()


        Dim sql As New List(Of String)
        ' Pushes back the end of validity of the source organism's prestations that end at one
        ' given date, so they remain valid while the orders are moved.
        sql.Add("UPDATE dbo.FAC_PRESTATIONS SET DtFinValidite='31/12/2013' WHERE CdOrganisme='CRAEL' AND DtFinValidite='30/06/2013';")
        ' Orders of that year with invoice type 'R' become type 'F' and lose their payment type.
        sql.Add("UPDATE dbo.FAC_CDE_COMMANDE SET TypeFacture='F', TypePaiement=NULL WHERE (CdAnnee='13' AND TypeFacture='R' AND CdOrganisme='CRAEL');")
        ' The payments are deleted before the invoices below are reset, so no payment is left
        ' pointing to an invoice that is marked unpaid.
        sql.Add("DELETE FROM dbo.FAC_PAIEMENT FROM dbo.FAC_PAIEMENT p INNER JOIN dbo.FAC_FACTURE f ON (p.CdFacture=f.IdFacture) WHERE (f.Annee='13' AND f.TypeFacture='R' AND f.CdOrganisme='CRAEL' AND f.CdCommande IS NOT NULL);")
        ' Each matching invoice goes back to status 'AT' with nothing paid: ResteAPayer equals
        ' NetTTC, and the paid total, payment count and last payment date are cleared.
        sql.Add("UPDATE dbo.FAC_FACTURE SET TypeFacture='F', Statut='AT', DtMiseEnFact=NULL, ResteAPayer=NetTTC, TotalPaye=0, NbPaiements=0, DerniereDatePaiement=NULL WHERE (Annee='13' AND TypeFacture='R' AND CdOrganisme='CRAEL' AND CdCommande IS NOT NULL);")

        ' The corrections only take effect through the order transfer. The contribution transfer
        ' runs only if that transfer returns True, and the end message appears only when both
        ' succeed.
        If Traitement11_BasculementCommandesActives(sql) Then
            If Traitement12_BasculementCotisationsActives(Nothing) Then
                UserMessage.MessageInformation("Fin de maintenance", "L'opération de maintenance est terminée")
            End If
        End If

    End Sub

End Class
End Namespace
