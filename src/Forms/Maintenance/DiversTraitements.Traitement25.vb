Imports GallaTor.Extensions
Imports GallaTor.UI.Core
Imports Lordaren.Core.Data
Imports Lordaren.Facturation.Objets
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Forms.Maintenance
Partial Public NotInheritable Class DiversTraitements
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

#Region "Méthodes de traitement - Split Cotisation CIE"

    ''' <summary>
    ''' Returns True when the type is split or was already split, and False when an argument is
    ''' missing or any step fails. A failed step returns at once; writes made before it are not
    ''' undone here.
    ''' </summary>
    Private Function Traitement25_SplitCotisation(db As NewLordarenDataWorker, org As Organisme, typeCot As TypeCotisation) As Boolean
        If (org Is Nothing) OrElse (typeCot Is Nothing) Then Return False

        '
        ' On vérifie si ce type de cotisation n'a pas déjà été traité.
        '
        Dim flagTraite As Boolean = db.GetDataTable(CommandType.Text, $"SELECT DtTermine FROM dbo.FAC_MAINTENANCE WHERE ((TypeOperation='SPLIT_CIE') AND (IdEntite={typeCot.IdTypeCotisation}))").Rows.Count > 0

        ' An earlier run is not an error. True lets the caller go on to the next type, and only a
        ' warning is shown.
        If flagTraite Then
            UserMessage.MessageWarning("Type de cotisation déjà traité", $"Le type de cotisation n°{typeCot.IdTypeCotisation} a déjà été traité et sera ignoré lors de ce traitement.")
            Return True
        End If

        '
        ' Récupération de la prestation CIE pour ce type de cotisation
        '
        Dim prestationCie As Prestation = Me.Traitement25_GetPrestationCIE(typeCot)

        If (prestationCie Is Nothing) Then
            UserMessage.MessageCritical("Prestation CIE non trouvée !", $"La prestation CIE pour l'espèce '{typeCot.CodeEspece}' n'est pas définie.")
            Return False
        End If

        '
        ' Pile de requêtes SQL pour conserver les requêtes DELETE à effectuer lors de la dernière étape.
        '
        Dim queue As New Stack(Of String)
        '
        ' Collection des codes de demande de facturation rencontrés sur les cotisations traitées (traitement de leurs bilans respectifs).
        '
        Dim cdDems As New HashSet(Of Integer)
        '
        ' Lors du traitement des cotisations, les anciennes cotisations sont conservées à l'identique, tandis que les nouvelles
        ' cotisations (partie CIE) sont dupliquées à l'identique dans un nouveau type de cotisation. Cependant, les nouvelles cotisations
        ' doivent être liées aux cotisations originales via la table de liaison des cotisations, afin de pouvoir récupérer
        ' les références lors du chargement de la cotisation originale. Pour ce faire, il faut créer un nouveau groupe (IdGroupe)
        ' portant un identifiant complètement nouveau, et ce quel que soit le type de cotisation. Pour cela, nous allons récupérer
        ' l'identifiant maximum de groupe ajouté jusqu'à présent.
        '
        Dim paramCvo As ParamCvo = ParamCvo.NewInstance()
        Dim newIdGroupe As Integer = 0
        Dim tmp As Object

        ' MAX returns NULL on an empty table, so the counter stays at 0 and the first group
        ' becomes 1. Each cotisation then takes the next number, so a maximum of 40 and three
        ' cotisations give groups 41, 42 and 43.
        tmp = db.ExecuteScalar(CommandType.Text, "SELECT MAX(IdGroupe) FROM dbo.FAC_LIAISON_COTISATION")

        If (tmp Is DBNull.Value) = False Then
            newIdGroupe = CInt(tmp)
        End If

        '
        ' Création d'un nouveau type de cotisation qui sera la copie de l'original
        '
        StatusSetInfo(FormIcons.Processing, "{0} - Création de la nouvelle cotisation CIE", typeCot.Libelle)

        Dim newTypeCot As New TypeCotisation With
            {
                .Campagne = typeCot.Campagne,
                .Espece = typeCot.Espece,
                .Organisme = org,
                .Prestation = prestationCie,
                .Libelle = typeCot.Libelle & " (CIE)",
                .ModeSelection = typeCot.ModeSelection,
                .DepartementSelection = typeCot.DepartementSelection,
                .SousTypeCotisation = typeCot.SousTypeCotisation,
                .CodeOrganismePrestation = typeCot.CodeOrganismePrestation,
                .DateRechercheActifOC = typeCot.DateRechercheActifOC
            }

        ' Only CVO articles move to the new type. Their DELETE statements wait on the stack until
        ' every cotisation and billing request has been processed.
        For Each originalTypeArt As TypeCotisationArticle In typeCot.Articles

            If originalTypeArt.ModeDecompteEstCvo Then
                '
                ' On duplique les articles de type CVO dans le nouveau type de cotisation.
                '
                Dim newTypeArt As New TypeCotisationArticle With
                    {
                        .ModeDecompte = originalTypeArt.ModeDecompte,
                        .TarifArticle = originalTypeArt.TarifArticle,
                        .QuantiteFixe = originalTypeArt.QuantiteFixe,
                        .Facultatif = originalTypeArt.Facultatif,
                        .FacultatifActiveDefaut = originalTypeArt.FacultatifActiveDefaut
                    }

                newTypeCot.Articles.Add(newTypeArt)
                queue.Push($"DELETE FROM dbo.FAC_TYPE_COTIS_ARTICLES WHERE IdTypeCotisationArticle={originalTypeArt.IdTypeCotisationArticle};")
            End If
        Next

        ' The new type must be saved first so that each new cotisation created below can refer to
        ' it.
        If newTypeCot.SaveToDatabase() = False Then Return False


        '
        ' Traitement des cotisations
        '
        StatusSetInfo(FormIcons.Import, "{0} - Chargement des cotisations", typeCot.Libelle)

        ' This list is loaded from the original type only, so the copies created in the loop are
        ' not visited again.
        Dim cots As CotisationCollection = CotisationCollection.Load(typeCot, False)
        Dim index As Integer

        ProgressBarInitialize(cots.Count)

        For Each cot As Cotisation In cots
            index += 1
            ' The number advances even when the new cotisation is dropped below, so group numbers
            ' can have gaps.
            newIdGroupe += 1

            ProgressBarSetValue(index)
            StatusSetInfo(FormIcons.Processing, "{0} - Traitement de la cotisation n°{1}", typeCot.Libelle, cot.IdComplementCotisation)

            Dim newCot As New Cotisation(newTypeCot) With {.DateValeur = cot.DateValeur, .TypeFacture = cot.TypeFacture}
            newCot.ModeNombreBovins = cot.ModeNombreBovins
            newCot.CodeOrganismePrestation = cot.CodeOrganismePrestation

            '
            ' Copie des propriétés de l'ancienne cotisation dans la nouvelle
            '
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

            ' The save assigns IdComplementCotisation, which the creation date update below needs.
            If newCot.SaveToDatabase() = False Then Return False

            ' Forcer la date de création
            If db.ExecuteNonQuery(CommandType.Text, $"UPDATE dbo.FAC_COMPL_COTISATION SET DtCreation='{db.FormatSqlDate(cot.DateCreation)}' WHERE IdComplCotisation={newCot.IdComplementCotisation};").Success = False Then Return False

            '
            ' Mise à jour de l'ancienne cotisation en retirant les éléments de CVO
            '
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

            ' The old cotisation is saved without its CVO values before its invoice is
            ' regenerated, so that invoice no longer carries the levy lines.
            If cot.SaveToDatabase() = False Then Return False

            ' The old invoice is regenerated before the new one because its creation date, user,
            ' billing dates, request and cancellation are copied onto the new invoice.
            cot.RegenererFacture()

            Dim oldFact As Facture = cot.Facture

            newCot.RegenererFacture()

            Dim newFact As Facture = newCot.Facture

            ' Forcer la date de création
            If db.ExecuteNonQuery(CommandType.Text, $"UPDATE dbo.FAC_FACTURE SET DtCreation='{db.FormatSqlDate(oldFact.DateCreationWithTime())}' WHERE IdFacture={newFact.IdFacture};").Success = False Then Return False

            '
            ' Traitement du cas où la nouvelle facture obtenue n'a pas d'article à facturer (cas des OC dont la totalité des ovins/caprins sont exemptés de CVO)
            '
            If newFact.Articles.Count = 0 Then
                ' A new invoice with no articles means nothing is left to bill in the copy, so the
                ' new cotisation is deleted. Continue For skips the links, the copied settings and
                ' the final recalculation for this cotisation.
                newCot.Delete()

                If newCot.SaveToDatabase() = False Then Return False
                Continue For
            Else
                If db.ExecuteNonQuery(CommandType.Text, $"UPDATE dbo.FAC_FACTURE SET UserCreation=@UserCreation WHERE IdFacture={newFact.IdFacture};", New SqlParameter("@UserCreation", If(oldFact.UserCreation, String.Empty))).Success = False Then Return False
                newFact.Reload()


                ' Both cotisations share one group number, which is how the copy is found again
                ' from the original.
                If db.ExecuteNonQuery(CommandType.Text, $"INSERT INTO dbo.FAC_LIAISON_COTISATION (IdGroupe, CdCotisation) VALUES ({newIdGroupe}, {cot.IdComplementCotisation});").Success = False Then Return False
                If db.ExecuteNonQuery(CommandType.Text, $"INSERT INTO dbo.FAC_LIAISON_COTISATION (IdGroupe, CdCotisation) VALUES ({newIdGroupe}, {newCot.IdComplementCotisation});").Success = False Then Return False

                '
                ' Pour la nouvelle facture, il faut la mettre en facturation.
                ' Pour cela, on reprend les informations des dates de mise en facturation et de limite de paiement de l'ancienne facture.
                '
                If oldFact.DateMiseFacturation <> Nothing Then
                    ' A Nothing date means the old invoice was never sent for billing, so the new
                    ' one stays unbilled too.
                    newFact.MettreFacturation(oldFact.DateMiseFacturation, oldFact.DateLimitePaiement, paramCvo)

                    If newFact.SaveToDatabase() = False Then Return False
                    newFact.Reload()
                End If

                If (oldFact.DemandeFacturation IsNot Nothing) Then
                    '
                    ' Si la cotisation provient d'une demande de facturation, on met à jour le code de demande de facturation de la nouvelle facture.
                    '
                    If db.ExecuteNonQuery(CommandType.Text, $"UPDATE dbo.FAC_FACTURE SET CdDemandeFact='{oldFact.CodeDemandeFacturation}' WHERE IdFacture={newFact.IdFacture};").Success = False Then Return False
                    newFact.Reload()

                    ' Each billing request is recorded once and its balance is recalculated only
                    ' after all cotisations are done.
                    If cdDems.Contains(oldFact.CodeDemandeFacturation) = False Then cdDems.Add(oldFact.CodeDemandeFacturation)
                End If

                '
                ' Pour ces nouvelles factures, le clé article (OctagriCleRdo) ayant été initialisé lors de la génération
                ' des factures, il faut le mettre à jour avec le même code suffixé de _CVO afin que la nouvelle facture
                ' soit alimentée à Octagri
                '
                Dim octagriCleRdo As String = If(oldFact.Articles.Count > 0, oldFact.Articles(0).OctagriCleRdo, Nothing)

                ' The key is taken from the first article of the old invoice. A null or empty key
                ' leaves the new articles unchanged; otherwise "K1" becomes "K1_CVO" on every new
                ' article.
                If String.IsNullOrEmpty(octagriCleRdo) = False Then
                    Dim newOctagriCleRdo As String = octagriCleRdo & "_CVO"

                    For Each art As Article In newFact.Articles
                        If db.ExecuteNonQuery(CommandType.Text, $"UPDATE dbo.FAC_ARTICLE SET OctagriCleRdo=@OctagriCleRdo WHERE IdArticle={art.IdArticle};", New SqlParameter("@OctagriCleRdo", newOctagriCleRdo)).Success = False Then Return False
                    Next
                End If

                '
                ' En cas d'annulation (facture non visible sur l'ancienne cotisation), il faut aussi annuler la nouvelle
                ' Dans ce cas, il faudra neutraliser la facture originale afin de recalculer le montant demandé ; puis
                ' la ré-annuler avec la totalité des montants
                '
                If oldFact.Annule Then
                    ' The cancelling user and reason are kept before the old invoice is
                    ' uncancelled so the same values can be restored afterwards.
                    Dim userAnnulation As String = oldFact.UserAnnulation
                    Dim motifAnnulation As String = oldFact.MotifAnnulation

                    newFact.Annule = True
                    newFact.UserAnnulation = userAnnulation
                    newFact.MotifAnnulation = motifAnnulation

                    If newFact.SaveToDatabase() = False Then Return False
                    newCot.Reload()

                    ' The old invoice is uncancelled while its cotisation totals are recalculated,
                    ' and then cancelled again. This order must be kept so the totals are computed
                    ' over the full amounts.
                    oldFact.Annule = False

                    If oldFact.SaveToDatabase() = False Then Return False
                    cot.Reload()
                    cot.RecalculTotaux()

                    If cot.SaveToDatabase() = False Then Return False

                    oldFact.Annule = True
                    oldFact.UserAnnulation = userAnnulation
                    oldFact.MotifAnnulation = motifAnnulation

                    If oldFact.SaveToDatabase() = False Then Return False
                End If
            End If

            ' Both cotisations are recalculated and regenerated last, so their totals and invoices
            ' reflect the links, billing and cancellation changes above.
            cot.RecalculTotaux()
            cot.RegenererFacture()

            If cot.SaveToDatabase() = False Then Return False

            newCot.RecalculTotaux()
            newCot.RegenererFacture()

            If newCot.SaveToDatabase() = False Then Return False
        Next

        '
        ' Traitement des bilans de demande de facturation
        '
        index = 0

        ' Balances are recalculated once per request after the loop, so each balance includes
        ' every new invoice attached to it.
        ProgressBarInitialize(cdDems.Count)

        For Each cd As Integer In cdDems
            index += 1
            ProgressBarSetValue(index)
            StatusSetInfo(FormIcons.Processing, "{0} - Actualisation de la demande de facturation n°{1}", typeCot.Libelle, cd)

            Dim dm As DemandeFacturation = DemandeFacturation.Load(cd)

            dm.RecalculateBilan()

            If dm.SaveToDatabase() = False Then Return False
        Next

        ProgressBarReset()

        '
        ' Purge des anciennes données obsolètes (anciennes factures, CVO, etc.)
        '
        StatusSetInfo(FormIcons.Processing, "{0} - Finalisation", typeCot.Libelle)

        ' The DELETE statements run only after every invoice has been regenerated, and they pop in
        ' the reverse order of their queuing. Any failure stops the purge with the remaining
        ' statements still unrun.
        While (queue.Count > 0)
            Dim sql As String = queue.Pop()
            Dim rce = db.ExecuteNonQuery(CommandType.Text, sql)

            If rce.Success = False Then Return False
        End While

        '
        ' On marque le type de cotisation en tant que déjà traité
        '
        Dim sqlTermine As String = "INSERT INTO dbo.FAC_MAINTENANCE (TypeOperation, IdEntite, DtTermine) VALUES ('SPLIT_CIE', {0}, '{1}');"
        ' One timestamp is used for both entries. Marking the new type as well means a later run
        ' skips it too.
        Dim dtTermine As Date = Date.Now()

        ' The original type is recorded first; its entry is the one checked at the start of this
        ' method.
        If db.ExecuteNonQuery(CommandType.Text, sqlTermine.ToFormatInvariant(typeCot.IdTypeCotisation, db.FormatSqlDate(dtTermine))).Success = False Then Return False
        If db.ExecuteNonQuery(CommandType.Text, sqlTermine.ToFormatInvariant(newTypeCot.IdTypeCotisation, db.FormatSqlDate(dtTermine))).Success = False Then Return False

        StatusClearInfo()

        Return True
    End Function

#End Region

    Protected Overrides Sub BeginExecQueryAction(e As GallaTor.Data.BeginExecQueryEventArgs)
        ' The base handler runs before the status text is replaced with the search message.
        MyBase.BeginExecQueryAction(e)
        MyBase.StatusSetInfo(FormIcons.Loupe, "Recherche des éléments ...")
    End Sub

    Protected Overrides Sub BeginLoadDataAction(e As GallaTor.Data.BeginLoadDataEventArgs)
        ' The base handler runs before the status text is replaced with the loading message.
        MyBase.BeginLoadDataAction(e)
        MyBase.StatusSetInfo(FormIcons.Import, "Chargement des éléments ...")
    End Sub

End Class
End Namespace
