' Maintenance routines that repair specific invoices and contributions with raw SQL and then
' reload them through the Facture, Cotisation and TitreMuse business objects, so that recalculated
' totals are saved back. Each routine takes the shared NewLordarenDataWorker and posts a status
' message labelled with its phase. Traitement20_TraiterFactureOctagri is the only one that opens a
' transaction: any failed step rolls it back and returns, and it commits only at the end. Its two
' helpers supply the per-invoice diminution cleanup and rebuild payment objects from saved rows.
' The other routines run fixed statements against hard-coded identifiers without checking their
' results.
Option Explicit On
Option Strict On
Option Infer On

Imports GallaTor.Extensions
Imports GallaTor.TimeDateHelpers
Imports GallaTor.UI.Core
Imports Lordaren.Core.Data
Imports Lordaren.Facturation.Objets
Imports Microsoft.Data.SqlClient

Namespace Forms.Maintenance

Partial Public NotInheritable Class DiversTraitements
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

#Region "Traitement 2.0"

    ''' <summary>
    ''' Rebuilds one invoice's diminutions and payments. The old header row and payment rows are
    ''' read before the payments are deleted, because both the original net totals and the payment
    ''' details are needed later to recreate the payments.
    ''' </summary>
    Private Sub Traitement20_TraiterFactureOctagri(db As NewLordarenDataWorker, factId As Integer)

        Dim tId As Guid = db.BeginTransaction()

        StatusSetInfo(FormIcons.Processing, "Phase 3/5 - Traitement de la facture n�{0} en cours ...", factId)

        Try

            Dim nxDt As DataRow = db.GetDataRow(CommandType.Text, "SELECT * FROM dbo.FAC_FACTURE WHERE IdFacture={0};".ToFormatInvariant(factId))
            Dim paiementsTable As DataTable = db.GetDataTable(CommandType.Text, "SELECT * FROM dbo.FAC_PAIEMENT WHERE CdFacture={0};".ToFormatInvariant(factId))

            If Not db.ExecuteNonQuery(CommandType.Text, "DELETE FROM dbo.FAC_PAIEMENT WHERE CdFacture={0};".ToFormatInvariant(factId)).Success Then
                db.RollbackTransaction(tId)
                Return
            End If

            ' Returns False only when one of its special-case deletes fails. For any other invoice
            ' it does nothing and returns True.
            If Not Traitement20_CasParticulers(factId, db) Then
                db.RollbackTransaction(tId)
                Return
            End If

            Dim fact As Facture = Facture.Load(factId)
            ' Totals are recalculated first so that the CVO amounts passed to each diminution
            ' below are current.
            fact.RecalculTotaux()

            ' Diminutions

            For Each dim_ As Diminution In fact.Diminutions

                ' Each diminution is matched to the invoice CVO amount for its species code. An
                ' unknown code throws; the Catch below then shows the exception and rolls back the
                ' whole invoice.
                Select Case dim_.EspeceCvo
                    Case "B"
                        dim_.MajDiminution(fact.CvoBovin)

                    Case "BF"
                        dim_.MajDiminution(fact.CvoForfaitBovin)

                    Case "O"
                        dim_.MajDiminution(fact.CvoOvin)

                    Case "C"
                        dim_.MajDiminution(fact.CvoCaprin)

                    Case "ZF"
                        dim_.MajDiminution(fact.CvoForfaitOC)

                    Case Else
                        Throw New InvalidOperationException("L'esp�ce CVO '{0}' n'est pas pris en charge.".ToFormatInvariant(dim_.EspeceCvo))

                End Select

                If Not dim_.SaveToDatabase() Then
                    db.RollbackTransaction(tId)
                    Return
                End If

            Next

            ' Recalculated again because the diminutions just changed.
            fact.RecalculTotaux()

            ' Ajustements

            Dim ajvHT As Montant = New Montant()

            ' The adjustment is the new net minus the net saved before processing. Example: saved
            ' NetTTC 100.00 and recalculated Net.Ttc 103.00 give ajv.Ttc = 3.00. Only the Ttc part
            ' is used below.
            ajvHT.HT = fact.Net.HT - CDec(nxDt("NetHT"))
            ajvHT.Tva = fact.Net.Tva - CDec(nxDt("NetTVA"))
            ajvHT.Ttc = fact.Net.Ttc - CDec(nxDt("NetTTC"))

            Dim ajv As Montant = ajvHT
            Dim resteAPayer As Decimal = CDec(nxDt("ResteAPayer"))

            ' First pass: every payment that is not type T is recreated with its original amount.
            ' Amounts of 0.02 or less, including zero and negatives, are dropped.
            For Each drPaiement As DataRow In paiementsTable.Rows

                If CStr(drPaiement("CdTypePaiement")) <> "T" Then
                    Dim paiementLigne As Paiement = Traitement20_PreparePaiement(drPaiement)
                    paiementLigne.MontantPaye = CDec(drPaiement("MontantPaye"))
                    If paiementLigne.MontantPaye > 0.02 Then
                        fact.Paiements.Add(paiementLigne)
                    End If
                End If

            Next

            ' Totals are recalculated here so that RestePayer reflects the non-T payments before
            ' the T payments are sized.
            fact.RecalculTotaux()

            ' Ajout des paiements Z.

            For Each drPaiement As DataRow In paiementsTable.Rows

                ' Second pass for T payments. If the invoice was fully paid before (saved
                ' ResteAPayer of 0), the payment takes whatever remains after the other payments.
                ' Otherwise it keeps its original amount plus the TTC adjustment, so a 50.00
                ' payment with ajv.Ttc 3.00 becomes 53.00.
                If CStr(drPaiement("CdTypePaiement")) = "T" Then
                    Dim paiementLigne As Paiement = Traitement20_PreparePaiement(drPaiement)

                    If resteAPayer = 0 Then
                        paiementLigne.MontantPaye = fact.RestePayer
                    Else
                        paiementLigne.MontantPaye = CDec(drPaiement("MontantPaye")) + ajv.Ttc
                    End If

                    If paiementLigne.MontantPaye > 0.02 Then
                        fact.Paiements.Add(paiementLigne)
                    End If

                End If

            Next

            fact.RecalculTotaux()

            If Not fact.SaveToDatabase() Then
                db.RollbackTransaction(tId)
                Return
            End If

            Dim titre As TitreMuse = fact.TitreMuse

            If Not IsNothing(titre) Then
                ' The synchronisation state is reset and saved before LoadFromMuse runs, and the
                ' reloaded title is then saved again. A failure at either save rolls the invoice
                ' back.
                titre.ReinitSynchroMuse()

                If Not titre.SaveToDatabase() Then db.RollbackTransaction(tId) : Return

                titre.LoadFromMuse()

                If Not titre.SaveToDatabase() Then db.RollbackTransaction(tId) : Return
            End If

        Catch ex As Exception

            ' Any exception, including an unsupported CVO species, is reported to the user and
            ' undoes every change made since BeginTransaction.
            UserMessage.MessageException(ex)
            db.RollbackTransaction(tId)
            Return

        End Try

        db.CommitTransaction(tId)

    End Sub

    ''' <summary>
    ''' Hard-coded list of invoices whose existing diminution rows are deleted outright before the
    ''' invoice is loaded. The caller treats False as a reason to roll back.
    ''' </summary>
    Private Shared Function Traitement20_CasParticulers(factId As Integer, db As NewLordarenDataWorker) As Boolean

        Select Case factId
            Case 189099
                If Not db.ExecuteNonQuery(CommandType.Text, "DELETE FROM dbo.FAC_DIMINUTION WHERE CdFacture=189099;").Success Then Return False

            Case 189135
                If Not db.ExecuteNonQuery(CommandType.Text, "DELETE FROM dbo.FAC_DIMINUTION WHERE CdFacture=189135;").Success Then Return False

            Case 189796
                If Not db.ExecuteNonQuery(CommandType.Text, "DELETE FROM dbo.FAC_DIMINUTION WHERE CdFacture=189796;").Success Then Return False

            Case 189910
                If Not db.ExecuteNonQuery(CommandType.Text, "DELETE FROM dbo.FAC_DIMINUTION WHERE CdFacture=189910;").Success Then Return False

            Case 190030
                If Not db.ExecuteNonQuery(CommandType.Text, "DELETE FROM dbo.FAC_DIMINUTION WHERE CdFacture=190030;").Success Then Return False

        End Select

        Return True

    End Function

    ''' <summary>
    ''' Builds an unsaved Paiement from a FAC_PAIEMENT row. Only non-null columns are copied, so
    ''' null columns keep the Paiement defaults. The identifier and MontantPaye are not copied, and
    ''' callers set the amount themselves.
    ''' </summary>
    Private Shared Function Traitement20_PreparePaiement(dRow As DataRow) As Paiement

        Dim nouveauPaiement As Paiement = New Paiement

        If Not dRow.IsNull("CdTypePaiement") Then nouveauPaiement.CodeTypePaiement = CStr(dRow("CdTypePaiement"))
        If Not dRow.IsNull("CdFacture") Then nouveauPaiement.CodeFacture = CInt(dRow("CdFacture"))
        If Not dRow.IsNull("DtPaiement") Then nouveauPaiement.DatePaiement = DateOnlyHelper.FromDB(dRow, "DtPaiement")
        If Not dRow.IsNull("CdTypeValidation") Then nouveauPaiement.CodeTypeValidation = CStr(dRow("CdTypeValidation"))
        If Not dRow.IsNull("DtValidation") Then nouveauPaiement.DateValidation = CDate(dRow("DtValidation"))
        If Not dRow.IsNull("CdBordereau") Then nouveauPaiement.CodeBordereau = CInt(dRow("CdBordereau"))
        If Not dRow.IsNull("Detail") Then nouveauPaiement.Detail = CStr(dRow("Detail"))
        If Not dRow.IsNull("EstAutomatique") Then nouveauPaiement.EstAutomatique = CBool(dRow("EstAutomatique"))
        If Not dRow.IsNull("Origine") Then nouveauPaiement.Origine = CStr(dRow("Origine"))
        If Not dRow.IsNull("DtConstatIncidentPaiement") Then nouveauPaiement.DateConstatIncidentPaiement = DateOnlyHelper.FromDB(dRow, "DtConstatIncidentPaiement")
        Return nouveauPaiement

    End Function


    ''' <summary>
    ''' Fixed repair of six contributions and six invoices. The deletes remove dependent rows
    ''' (payments, articles, CVO balances) before the FAC_FACTURE and FAC_COMPL_COTISATION rows they
    ''' hang from.
    ''' </summary>
    Private Sub Traitement20_CorrectionSixCotisation2021(db As NewLordarenDataWorker)

        Dim tIdCot() As Integer = {114953, 115377, 115739, 115869, 117023, 117294}
        Dim tIdFact() As Integer = {181013, 179458, 178672, 179588, 179096, 180742}

        StatusSetInfo(FormIcons.Processing, "Phase 2/5 - Traitement des 6 rattrappage de cotisation CVO de 2021 en cours ...")

        db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_COMPL_COTISATION SET CdComplCotisTrfAtm=NULL WHERE (IdComplCotisation IN (114953, 115377, 115739, 115869, 117023, 117294));")
        db.ExecuteNonQuery(CommandType.Text, "DELETE FROM dbo.FAC_DIMINUTION WHERE (CdFacture IN (181013, 179458, 178672, 179588, 179096, 180742));")
        db.ExecuteNonQuery(CommandType.Text, "DELETE FROM dbo.FAC_PAIEMENT WHERE (CdFacture IN (184464, 184465, 184466, 184467, 184469, 184470));")
        db.ExecuteNonQuery(CommandType.Text, "DELETE FROM dbo.FAC_ARTICLE WHERE (CdFacture IN (184464, 184465, 184466, 184467, 184469, 184470));")
        db.ExecuteNonQuery(CommandType.Text, "DELETE FROM dbo.FAC_BILAN_CVO WHERE (CdFacture IN (184464, 184465, 184466, 184467, 184469, 184470));")
        db.ExecuteNonQuery(CommandType.Text, "DELETE FROM dbo.FAC_FACTURE WHERE (IdFacture IN (184464, 184465, 184466, 184467, 184469, 184470));")
        db.ExecuteNonQuery(CommandType.Text, "DELETE FROM dbo.FAC_BILAN_CVO WHERE (CdComplCotisation IN (120296, 120297, 120298, 120299, 120301, 120302));")
        db.ExecuteNonQuery(CommandType.Text, "DELETE FROM dbo.FAC_COMPL_COTISATION WHERE (IdComplCotisation IN (120296, 120297, 120298, 120299, 120301, 120302));")
        db.ExecuteNonQuery(CommandType.Text, "DELETE FROM dbo.FAC_PAIEMENT WHERE (CdFacture IN (181013, 179458, 178672, 179588, 179096, 180742));")

        ' The contributions and then the invoices are reloaded and saved so that their totals are
        ' recomputed from the remaining rows.
        For Each idCot As Integer In tIdCot
            Dim coti As Cotisation = Cotisation.Load(idCot)
            coti.RecalculTotaux()
            coti.SaveToDatabase()
        Next

        For Each idFact As Integer In tIdFact
            Dim fact As Facture = Facture.Load(idFact)
            fact.RecalculTotaux()
            fact.SaveToDatabase()
        Next

        Dim txDate As String = db.FormatSqlDate(2021, 12, 17)

        ' One T payment with a fixed amount and origin is inserted per invoice. EstAutomatique
        ' uses the same -1 flag convention as the UPDATE statements below.
        db.ExecuteNonQuery(CommandType.Text, "INSERT INTO dbo.FAC_PAIEMENT (CdFacture, DtPaiement, MontantPaye, CdTypePaiement, EstAutomatique, Origine) VALUES (178672, '{0}', 82.98, 'T', -1, 'MUSE');".ToFormatInvariant(txDate))
        db.ExecuteNonQuery(CommandType.Text, "INSERT INTO dbo.FAC_PAIEMENT (CdFacture, DtPaiement, MontantPaye, CdTypePaiement, EstAutomatique, Origine) VALUES (179096, '{0}', 1165.80, 'T', -1, 'MUSE');".ToFormatInvariant(txDate))
        db.ExecuteNonQuery(CommandType.Text, "INSERT INTO dbo.FAC_PAIEMENT (CdFacture, DtPaiement, MontantPaye, CdTypePaiement, EstAutomatique, Origine) VALUES (179458, '{0}', 912.31, 'T', -1, 'MUSE');".ToFormatInvariant(txDate))
        db.ExecuteNonQuery(CommandType.Text, "INSERT INTO dbo.FAC_PAIEMENT (CdFacture, DtPaiement, MontantPaye, CdTypePaiement, EstAutomatique, Origine) VALUES (179588, '{0}', 33.97, 'T', -1, 'MUSE');".ToFormatInvariant(txDate))
        db.ExecuteNonQuery(CommandType.Text, "INSERT INTO dbo.FAC_PAIEMENT (CdFacture, DtPaiement, MontantPaye, CdTypePaiement, EstAutomatique, Origine) VALUES (180742, '{0}', 25.04, 'T', -1, 'MUSE');".ToFormatInvariant(txDate))
        db.ExecuteNonQuery(CommandType.Text, "INSERT INTO dbo.FAC_PAIEMENT (CdFacture, DtPaiement, MontantPaye, CdTypePaiement, EstAutomatique, Origine) VALUES (181013, '{0}', 26.32, 'T', -1, 'MUSE');".ToFormatInvariant(txDate))

        db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_COMPL_COTISATION SET AvecCvoBovins=-1 WHERE (IdComplCotisation IN (114953, 115377, 115739));")
        db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_COMPL_COTISATION SET AvecCvoBovins=-1, AvecForfaitCvoBovins=-1 WHERE IdComplCotisation=115869;")
        db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_COMPL_COTISATION SET AvecCvoOvinsCaprins=-1, AvecCvoOvins=-1 WHERE IdComplCotisation=117023;")
        db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_COMPL_COTISATION SET AvecCvoOvinsCaprins=-1, AvecCvoOvins=-1, AvecCvoCaprins=-1 WHERE IdComplCotisation=117294;")
        ' The six invoices are forced to paid status, with the total paid equal to NetTTC, nothing
        ' left to pay and one payment.
        db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_FACTURE SET Statut='PA', TotalPaye=NetTTC, ResteAPayer=0, NbPaiements=1, AjustementSuiteTitre=NULL WHERE (IdFacture IN (181013, 179458, 178672, 179588, 179096, 180742));")

        ' The invoices are moved to bordereau 69 before the balances and bordereaux 4370 and 4372
        ' are deleted, with the balance rows deleted first.
        db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_FACTURE SET CdBordereauATM=69 WHERE (IdFacture IN (181013, 179458, 178672, 179588, 179096, 180742));")
        db.ExecuteNonQuery(CommandType.Text, "DELETE FROM dbo.FAC_BILAN_CVO WHERE CdBordereau IN (4370, 4372);")
        db.ExecuteNonQuery(CommandType.Text, "DELETE FROM dbo.FAC_BORDEREAU WHERE IdBordereau IN (4370, 4372);")

        ' A second reload and save runs after the direct SQL changes above, followed by a fresh
        ' CVO balance for each contribution.
        For Each idFact As Integer In tIdFact
            Dim fact As Facture = Facture.Load(idFact)
            fact.RecalculTotaux()
            fact.SaveToDatabase()
        Next

        For Each idCot As Integer In tIdCot
            Dim coti As Cotisation = Cotisation.Load(idCot)
            Dim bilan As BilanCvoCotisation = New BilanCvoCotisation(coti)
            bilan.SaveToDatabase()
        Next

    End Sub

    Private Sub Traitement20_Facture_188282(db As NewLordarenDataWorker)

        StatusSetInfo(FormIcons.Processing, "Phase 1/5 - Traitement de la facture n�{0} en cours ...", 188282)

        ' The invoice's title reference is cleared before FAC_MUSE_TITRE row 97709 is deleted, so
        ' the invoice no longer points at the removed row.
        db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_FACTURE SET CdMuseTitre=NULL WHERE IdFacture=188282;")
        db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_FACTURE SET OctagriCleRdo=NULL, OctagriUserCreation=NULL WHERE IdFacture=188282;")
        db.ExecuteNonQuery(CommandType.Text, "DELETE FROM dbo.FAC_MUSE_TITRE WHERE IdMuseTitre=97709;")

        Dim fact As Facture = Facture.Load(188282)
        fact.OterDemandeFacturationCA67()
        fact.SaveToDatabase()

    End Sub

    ''' <summary>
    ''' Resets an invoice to an unpaid state. Only type P payments survive. The status becomes AT,
    ''' and ResteAPayer is recomputed in SQL, so NetTTC 500 with DiminutionTTC 120 leaves 380 to
    ''' pay.
    ''' </summary>
    Private Sub Traitement20_FacturesPaiementZ(db As NewLordarenDataWorker, idFact As Integer)

        StatusSetInfo(FormIcons.Processing, "Phase 4/5 - Traitement de la facture n�{0} en cours ...", idFact)

        db.ExecuteNonQuery(CommandType.Text, "DELETE dbo.FAC_PAIEMENT WHERE (CdFacture={0} AND CdTypePaiement<>'P');".ToFormatInvariant(idFact))
        db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_FACTURE SET Statut='AT', TotalPaye=0, ResteAPayer=(NetTTC-DiminutionTTC), NbPaiements=0, AjustementSuiteTitre=NULL WHERE IdFacture={0};".ToFormatInvariant(idFact))

        ' The invoice is reloaded after the SQL reset so that RecalculTotaux works from the
        ' remaining payments.
        Dim fact As Facture = Facture.Load(idFact)
        fact.RecalculTotaux()
        fact.SaveToDatabase()

        ' The title linked to the invoice is flagged for synchronisation again, using the code
        ' read from the freshly loaded invoice.
        db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_MUSE_TITRE SET IndicateurSynchroMuse=0 WHERE IdMuseTitre={0};".ToFormatInvariant(fact.CodeTitreMuse))

    End Sub

#End Region

End Class

End Namespace
