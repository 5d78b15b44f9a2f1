' Runs one-off maintenance corrections on the billing data through a data worker. The three
' Traitement14 functions take their worker from the caller and return False at the first checked
' step that fails. That leaves the caller to decide what to do with work already done.
' Traitement15 creates its own worker and transaction and runs every update inside it. It either
' commits and shows an information message, or jumps to the single Echec label, which rolls back
' and shows a warning.
Imports System.Globalization
Imports System.Linq
Imports GallaTor
Imports GallaTor.Data
Imports GallaTor.Data.SqlServer
Imports GallaTor.Extensions
Imports GallaTor.Objets.Core
Imports GallaTor.UI.Core
Imports GallaTor.Winforms.KryptonToolkit
Imports Lordaren.Facturation.Objets
Imports Lordaren.Legacy.Facturation.Core
Imports Microsoft.Data.SqlClient

Namespace Forms.Maintenance
Partial Public NotInheritable Class DiversTraitements
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm
#Region "M�thodes priv�es"

    Private Function Traitement14_RattachementCotisationATM(db As Lordaren.Core.Data.NewLordarenDataWorker) As Boolean

        ' Only cotisations already flagged with an ATM debt transfer are loaded, and each one
        ' becomes a principal cotisation in the loop below.
        Dim dtbCotisations As DataTable = db.GetDataTable(AddressOf Me.HandleBaseFormEvents, CommandType.Text, "SELECT * FROM dbo.FAC_COMPL_COTISATION WHERE CdTransfertDetteAtm IS NOT NULL;")

        ' An empty result counts as a failure, not as having nothing to do.
        If dtbCotisations Is Nothing OrElse dtbCotisations.Rows.Count = 0 Then
            Call UserMessage.MessageCritical("Erreur de chargement", "Le chargement des cotisations ant�rieurement transf�r�s � l'ATM n'a retourn� aucune ligne.")
            Return False
        End If

        Dim lstCotisations As CotisationCollection = CotisationCollection.NewInstance()
        Call lstCotisations.Fill(True, dtbCotisations)

        ' Each principal is checked for at most one matching counterpart, which is then either
        ' created or updated.
        For Each cotPrincipale As Cotisation In lstCotisations

            ' A counterpart shares the principal's year, species and tiers, and its type belongs
            ' either to the same organisme or to 'ATMRU'. The principal's own id is placed into
            ' the text by formatting and excludes the principal itself, while the other values go
            ' through SQL parameters.
            Dim strSql As String = "SELECT c.* FROM dbo.FAC_COMPL_COTISATION c INNER JOIN dbo.FAC_TYPE_COTISATION t ON c.CdTypeCotisation = t.IdTypeCotisation WHERE ((t.CdCampagne=@CodeAnnee) AND (t.Espece=@CodeEspece) AND (t.CdOrganisme=@CodeOrganisme OR t.CdOrganisme='ATMRU') AND (c.IdComplCotisation<>{0}) AND (c.NumeroTiers=@NumeroTiers));".ToFormatInvariant(cotPrincipale.IdComplementCotisation)
            dtbCotisations = db.GetDataTable(AddressOf Me.HandleBaseFormEvents, CommandType.Text, strSql,
                                             New SqlParameter("@CodeAnnee", Convert.ToString(cotPrincipale.CodeAnnee, CultureInfo.InvariantCulture)),
                                             New SqlParameter("@CodeEspece", Convert.ToString(cotPrincipale.CodeEspece, CultureInfo.InvariantCulture)),
                                             New SqlParameter("@CodeOrganisme", Convert.ToString(cotPrincipale.CodeOrganisme, CultureInfo.InvariantCulture)),
                                             New SqlParameter("@NumeroTiers", Convert.ToString(cotPrincipale.NumeroTiers.Numero, CultureInfo.InvariantCulture)))

            Dim cotSecondaire As Cotisation

            ' A failed or empty query means no counterpart exists, which sends the cotisation to
            ' the creation branch below.
            If dtbCotisations Is Nothing OrElse dtbCotisations.Rows.Count = 0 Then
                cotSecondaire = Nothing

            Else
                Dim autresCots As CotisationCollection = CotisationCollection.NewInstance()
                Call autresCots.Fill(True, dtbCotisations)

                ' Only a single match is usable. Two or more matches stop the whole run with False
                ' and no message, so later principals stay unprocessed.
                If autresCots.Count = 1 Then
                    cotSecondaire = autresCots(0)
                Else
                    Return False
                End If
            End If

            ' With no counterpart a new ATM cotisation is created; otherwise the one found is
            ' updated. Either failure reports the principal's id.
            If cotSecondaire Is Nothing Then
                ' Cas particulier du d�faut de cr�ation de la cotisation compl�mentaire
                If Not cotPrincipale.CreateCotisationPourTransfertAtm() Then
                    Call UserMessage.MessageCritical("Erreur", "Une erreur s'est produite dans la cr�ation de la cotisation ATM rattach� � la cotisation principale (ID : {0}).", cotPrincipale.IdComplementCotisation)
                    Return False
                End If

            Else
                If Not cotPrincipale.UpdateCotisationPourTransfertAtm(cotSecondaire) Then
                    Call UserMessage.MessageCritical("Erreur", "Une erreur s'est produite dans la cr�ation de la cotisation ATM rattach� � la cotisation principale (ID : {0}).", cotPrincipale.IdComplementCotisation)
                    Return False
                End If
            End If

        Next

        Return True

    End Function

    Private Function Traitement14_NettoyageRestes(db As Lordaren.Core.Data.NewLordarenDataWorker) As Boolean

        ' Selects musette titles of cancelled invoices whose remaining amount exceeds their total
        ' TTC.
        Dim dtbTitres As DataTable = db.GetDataTable(AddressOf Me.HandleBaseFormEvents, CommandType.Text, "SELECT * FROM dbo.FAC_MUSE_TITRE t INNER JOIN dbo.FAC_FACTURE f ON (f.CdMuseTitre=t.IdMuseTitre) WHERE f.Annule=1 AND t.ResteAPayer>t.TotalTTC;")

        ' As in the attachment step, an empty selection is reported and treated as a failure.
        If dtbTitres Is Nothing OrElse dtbTitres.Rows.Count = 0 Then
            Call UserMessage.MessageCritical("Erreur de chargement", "Le chargement des titres dont il faut nettoyer les restes n'a retourn� aucune ligne.")
            Return False
        End If

        Dim lstTitres As TitreMuseCollection = TitreMuseCollection.NewInstance()
        Call lstTitres.Fill(True, dtbTitres)

        For Each titre As TitreMuse In lstTitres
            ' The synchronisation flag is reset before the restes are touched, and a failed update
            ' stops the run before any reste is changed.
            Dim qr As QueryResult = db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_MUSE_TITRE SET IndicateurSynchroMuse=0 WHERE IdMuseTitre={0};".ToFormatInvariant(titre.IdMuseTitre))
            If Not qr.Success Then
                Return False
            End If

            ' Each reste must pass both Delete and SaveToDatabase. The first failure returns
            ' False, leaving titles and restes processed earlier as they are.
            For Each rst As ResteMuse In titre.Restes
                If Not rst.Delete() Then
                    Return False
                End If
                If Not rst.SaveToDatabase() Then
                    Return False
                End If
            Next
        Next

        Return True

    End Function

    ''' <summary>
    ''' Shared, so it cannot use the form's event handler and shows no message of its own. Every
    ''' step works on hard-coded invoice codes.
    ''' </summary>
    Private Shared Function Traitement14_Divers(db As Lordaren.Core.Data.NewLordarenDataWorker) As Boolean
        Dim facture As Facture
        Dim diminution As Diminution

        'Annulation de la facture 95366
        diminution = New Diminution With {.CodeFacture = 95366}
        ' The totals must agree: 255 HT plus 49.98 VAT gives the 304.98 TTC.
        diminution.Total.HT = 255
        diminution.Total.Tva = 49.98D
        diminution.Total.Ttc = 304.98D
        diminution.Commentaire = "Annulation demand�e par certificat administratif"
        If Not diminution.SaveToDatabase Then
            Return False
        End If

        ' The invoice is loaded after its reduction is saved. Its payments are deleted before it
        ' is flagged as cancelled and saved.
        facture = Facture.Load(95366)
        For Each pmt As Paiement In facture.Paiements
            If Not pmt.Delete Then
                Return False
            End If
        Next

        facture.Annule = True
        facture.DateAnnulation = New Date(2013, 10, 29)
        facture.UserAnnulation = "CALNOVEL"
        facture.MotifAnnulation = "Annulation demand�e par certificat administratif"

        ' The saved object's CodeTitreMuse is then used to reset the synchronisation flag of its
        ' musette title.
        If Not facture.SaveToDatabase Then
            Return False
        End If

        'Passage en DT de la musette
        If db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_MUSE_TITRE SET IndicateurSynchroMuse=0 WHERE IdMuseTitre={0};".ToFormatInvariant(facture.CodeTitreMuse)).Success = False Then
            Return False
        End If

        'Annulation de la facture 95208
        facture = Facture.Load(95208)

        ' For this invoice the title flag is reset before the reduction is saved. No payment is
        ' deleted and the invoice is not cancelled.
        If db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_MUSE_TITRE SET IndicateurSynchroMuse=0 WHERE IdMuseTitre={0};".ToFormatInvariant(facture.CodeTitreMuse)).Success = False Then
            Return False
        End If

        diminution = New Diminution With {.CodeFacture = 95208}
        ' A rounding reduction: 0.01 HT plus 0 VAT gives 0.01 TTC.
        diminution.Total.HT = 0.01D
        diminution.Total.Tva = 0
        diminution.Total.Ttc = 0.01D
        diminution.Commentaire = "Correction arrondi au paiement"
        If Not diminution.SaveToDatabase Then
            Return False
        End If

        Return True

    End Function

    Private Sub Traitement15()

        ' Uses its own inter-services worker rather than one passed in, so the transaction below
        ' covers only this routine.
        Dim dbInterServices As Lordaren.Core.Data.NewLordarenDataWorker = Data.NewInterServicesDataWorker.NewInstance
        ' The returned id must be passed to both CommitTransaction and RollbackTransaction.
        Dim transactionId As Guid = dbInterServices.BeginTransaction

        ' Returns one row per flagged cotisation together with its own invoice and the invoice of
        ' its linked ATM cotisation. The inner joins drop cotisations where either invoice is
        ' missing.
        Dim dtbCotisations As DataTable = dbInterServices.GetDataTable(AddressOf Me.HandleBaseFormEvents, CommandType.Text, "SELECT cot.IdComplCotisation AS IdCotCa, fCa.IdFacture AS IdFacCa, cot.CdComplCotisTrfAtm AS IdCotAtm, fAtm.IdFacture AS IdFacAtm, cot.CdTransfertDetteAtm FROM dbo.FAC_COMPL_COTISATION cot INNER JOIN dbo.FAC_FACTURE fCa ON (cot.IdComplCotisation = fCa.CdComplCotisation) INNER JOIN dbo.FAC_FACTURE fAtm ON (cot.CdComplCotisTrfAtm = fAtm.CdComplCotisation) WHERE cot.CdTransfertDetteAtm IS NOT NULL;")

        Dim sql As String = String.Empty
        Dim qr As QueryResult = Nothing

        ' When the query fails or returns no rows, execution falls through to Echec, so an empty
        ' set is rolled back and reported as an error.
        If dtbCotisations IsNot Nothing AndAlso dtbCotisations.Rows.Count <> 0 Then
            For Each row As DataRow In dtbCotisations.Rows
                ' Clears the transfer flag on the principal cotisation, but only if it is not an
                ' 'ATMRU' one. Anything other than exactly one affected row rolls everything back.
                sql = "UPDATE dbo.FAC_COMPL_COTISATION SET CdTransfertDetteAtm={1} WHERE ((IdComplCotisation={0}) AND (CdOrganisme{2}'ATMRU'));".ToFormatInvariant(row.Item("IdCotCa").ToString, "NULL", "<>")
                qr = dbInterServices.ExecuteNonQuery(CommandType.Text, sql)
                If qr.NbRecords <> 1 Or qr.Success = False Then
                    GoTo Echec
                End If

                ' CdTransfertDetteAtm is read from the DataTable loaded before the loop, so
                ' clearing it just above does not lose the value copied here. The update applies
                ' only if the linked cotisation belongs to 'ATMRU' and must affect exactly one
                ' row.
                sql = "UPDATE dbo.FAC_COMPL_COTISATION SET CdTransfertDetteAtm={1} WHERE ((IdComplCotisation={0}) AND (CdOrganisme{2}'ATMRU'));".ToFormatInvariant(row.Item("IdCotAtm").ToString, row.Item("CdTransfertDetteAtm").ToString, "=")
                qr = dbInterServices.ExecuteNonQuery(CommandType.Text, sql)
                If qr.NbRecords <> 1 Or qr.Success = False Then
                    GoTo Echec
                End If
                ' Moves the edition history entries for the two listed edition codes from the
                ' principal invoice to the ATM invoice. Zero or one affected row is accepted.
                sql = "UPDATE dbo.FAC_EDI_HISTO SET ExtLinkID={1} WHERE ((ExtLinkID={0}) AND (CdEdition IN (29107, 49107)));".ToFormatInvariant(row.Item("IdFacCa").ToString, row.Item("IdFacAtm").ToString)
                qr = dbInterServices.ExecuteNonQuery(CommandType.Text, sql)
                If qr.NbRecords > 1 Or qr.Success = False Then
                    GoTo Echec
                End If
                ' Sets status 'DT' on the ATM invoice only when it belongs to 'ATMRU'. Zero or one
                ' affected row is accepted.
                sql = "UPDATE dbo.FAC_FACTURE SET Statut='DT' WHERE ((IdFacture={0}) AND (CdOrganisme='ATMRU'));".ToFormatInvariant(row.Item("IdFacAtm").ToString)
                qr = dbInterServices.ExecuteNonQuery(CommandType.Text, sql)
                If qr.NbRecords > 1 Or qr.Success = False Then
                    GoTo Echec
                End If
            Next
            ' These seven updates run once, after the loop, over the whole CVO summary table. Each
            ' one zeroes a piece count whose HT amount is zero; for example, a row with BovinHT=0
            ' and BovinNbPieces=3 gets BovinNbPieces=0.
            qr = dbInterServices.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_BILAN_CVO SET BovinNbPieces=0 WHERE BovinHT=0;")
            If qr.Success = False Then
                GoTo Echec
            End If
            qr = dbInterServices.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_BILAN_CVO SET OvinNbPieces=0 WHERE OvinHT=0;")
            If qr.Success = False Then
                GoTo Echec
            End If
            qr = dbInterServices.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_BILAN_CVO SET CaprinNbPieces=0 WHERE CaprinHT=0;")
            If qr.Success = False Then
                GoTo Echec
            End If
            qr = dbInterServices.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_BILAN_CVO SET ForfaitOCNbPieces=0 WHERE ForfaitOCHT=0;")
            If qr.Success = False Then
                GoTo Echec
            End If
            qr = dbInterServices.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_BILAN_CVO SET OvinCaprinNbPieces=0 WHERE OvinCaprinHT=0;")
            If qr.Success = False Then
                GoTo Echec
            End If
            qr = dbInterServices.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_BILAN_CVO SET EquinNbPieces=0 WHERE EquinHT=0;")
            If qr.Success = False Then
                GoTo Echec
            End If
            qr = dbInterServices.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_BILAN_CVO SET VolailleNbPieces=0 WHERE VolailleHT=0;")
            If qr.Success = False Then
                GoTo Echec
            End If

            ' Reached only when every update above succeeded. The Return keeps execution from
            ' falling into Echec.
            dbInterServices.CommitTransaction(transactionId)
            Call UserMessage.MessageInformation("Fin de maintenance", "L'op�ration de maintenance est termin�e")
            Return
        End If

' Reached by any GoTo or by an empty load. The rollback undoes every update made through this
' worker since BeginTransaction.
Echec:
        dbInterServices.RollbackTransaction(transactionId)
        Call UserMessage.MessageWarning("Maintenance annul�e", "L'op�ration de maintenance est annul�e suite � une erreur dans le traitement")

    End Sub

#End Region

End Class
End Namespace
