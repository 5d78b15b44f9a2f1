' Code-behind for the invoice form's editions, payment tracking and reduction panels: it launches
' printed mailings, colours and loads payments, and keeps button states and grid titles in step
' with the bound lists. Each print handler follows the same sequence: load a mailing, stop if none
' is available, connect the form's events, add the invoice or history entry, print, then
' disconnect. After printing, the invoice's related editions are invalidated and dBindEditions is
' reset, so the grid and MajBoutons_Editions see the new history.
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Editions
Imports GallaTor.Objets.Editions
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports GallaTor.Extensions
Imports GallaTor.UI.Core

Namespace Forms
    Partial Public NotInheritable Class MajFacture
        Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

        ''' <summary>
        ''' Pairs a list item category with its display text.
        ''' </summary>
        Private Structure ItemInfo
            Public Type As ListItemType
            Public Description As String
        End Structure

        ''' <summary>
        ''' Categories a list item can belong to, one for each information section of the form.
        ''' </summary>
        Private Enum ListItemType
            SuiviFacture
            Destinataire
            DetailArticle
            Editions
            SuiviPaiement
            Diminution
        End Enum

#Region "Affichage infos �ditions"
#Region "GRIDVIEW des �ditions"
        Private Sub Btn_PrintRelance_Click(sender As Object, e As EventArgs) Handles Btn_PrintRelance.Click
            Dim objEfh As EditHistoViewFact = DirectCast(dBindEditions.Current, EditHistoViewFact)

            ' Cas du relanceDgi : le lancement de l'�dition des relances peut etre divis� en sous-groupe si template personnalis�
            If objEfh IsNot Nothing AndAlso objEfh.Modele.CanEditRelance Then
                ' The mailing is built from the selected history entry's model class and that
                ' entry's year, not Annee.CurrentAnnee as the other print handlers use.
                _Publipostage = objEfh.Modele.ClassType.CreateInstance(objEfh.Annee)

                If _Publipostage IsNot Nothing Then
                    ConnectBaseFormEvents(_Publipostage)

                    ' The created instance must implement IEditionRelance, or CType throws an
                    ' InvalidCastException.
                    CType(_Publipostage, IEditionRelance).AjouterElementRelance(objEfh.EditHisto)
                    _Publipostage.PrintRelance()

                    DisconnectBaseFormEvents(_Publipostage)
                Else
                    UserMessage.MessageCritical("Erreur de chargement d'un publipostage", "Le publipostage que vous voulez relancer n'a pu �tre charg�.")
                End If
                ' The field is cleared whether or not the load succeeded, so no mailing instance
                ' outlives this click.
                _Publipostage = Nothing

                ' Invalidating first makes the binding reset re-read the editions, including the
                ' reminder just printed.
                _Facture.InvalidateRelatedEditions()
                dBindEditions.ResetBindings(False)
                MajBoutons_Editions()
            End If
        End Sub

        Private Sub Btn_PrintAnomalieCheque_Click(sender As Object, e As EventArgs) Handles Btn_PrintAnomalieCheque.Click
            ' OrElse short-circuits, so the date of the last follow-up is only read when a
            ' previous anomaly letter exists. Any answer other than No, or no earlier letter,
            ' leads to printing.
            If _Facture.EditionLettreAnomalie Is Nothing OrElse UserMessage.MessageQuestion(MessageQuestionType.YesNo, "ATTENTION", "Une lettre d'anomalie ch�que a d�j� �t� �dit�e le {0}. Etes-vous s�r de vouloir �diter une nouvelle lettre d'anomalie ch�que ?", _Facture.EditionLettreAnomalie.DernierSuivi.DateHeureEdition.ToShortDateString) <> UserMessageResponse.No Then
                Try
                    _UIWorker.LoadPublipostageLettreAnomalie(_Facture, Annee.CurrentAnnee)
                    If _UIWorker.Publipostage Is Nothing Then
                        UserMessage.MessageWarning("Document non d�fini !", "Aucun mod�le de document de lettre d'anomalie ch�que n'est disponible pour l'organisme s�lectionn�.")
                        Exit Sub
                    End If

                    ConnectBaseFormEvents(_UIWorker.Publipostage)

                    _UIWorker.AjouterElement(_Facture)
                    _UIWorker.Print()

                    DisconnectBaseFormEvents(_UIWorker.Publipostage)
                Catch ex As NullReferenceException
                    UserMessage.MessageCritical("Erreur de chargement d'un publipostage", "Le publipostage que vous voulez r�aliser n'a pu �tre charg�.")
                Finally
                    _UIWorker.ResetPublipostage()
                End Try

                _Facture.InvalidateRelatedEditions()
                dBindEditions.ResetBindings(False)
                MajBoutons_Editions()
            End If
        End Sub
        Private Sub btnImprDetailTitre_Click(sender As Object, e As EventArgs) Handles btnImprDetailTitre.Click
            ' A detail-title copy is printed only while the invoice has no such edition yet; the
            ' button state set in MajBoutons_Editions adds a similar guard.
            If _Facture.EditionCopieTitre Is Nothing Then

                Try
                    _UIWorker.LoadPublipostageDetailTitre(_Facture, Annee.CurrentAnnee)

                    If _UIWorker.Publipostage Is Nothing Then
                        UserMessage.MessageWarning("Document non d�fini !", "Aucun mod�le de document <copie d�tail titre> n'est disponible pour l'organisme s�lectionn�.")
                        Exit Sub
                    End If
                    ConnectBaseFormEvents(_UIWorker.Publipostage)

                    _UIWorker.AjouterElement(_Facture)
                    _UIWorker.Print()

                    DisconnectBaseFormEvents(_UIWorker.Publipostage)
                Catch ex As NullReferenceException
                    UserMessage.MessageCritical("Erreur de chargement d'un publipostage", "Le publipostage que vous voulez r�aliser n'a pu �tre charg�.")
                Finally
                    _UIWorker.ResetPublipostage()
                End Try

                _Facture.InvalidateRelatedEditions()
                dBindEditions.ResetBindings(False)
                MajBoutons_Editions()
            End If
        End Sub

        Private Sub dBindEditions_ListChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs) Handles dBindEditions.ListChanged
            ' ListChanged also fires on ResetBindings, so the count in the title follows every
            ' print handler's refresh.
            Lbl_TitGridEditions.Text = "Liste des �ditions rattach�es � cette facture (Nb: {0})".ToFormatInvariant(dBindEditions.Count)
        End Sub

        Private Sub dBindEditions_CurrentChanged(sender As Object, e As EventArgs) Handles dBindEditions.CurrentChanged
            MajBoutons_Editions()
        End Sub

        Private Sub MajAffiche_Editions()
            Dim objFacture As Facture = Me._Facture

            If objFacture IsNot Nothing Then
            End If
        End Sub

        Private Sub MajBoutons_Editions()
            ' Anomaly-check letters are enabled for every organisation except the one whose
            ' identifier is "GDS67".
            Btn_PrintAnomalieCheque.Enabled = (_Facture.Organisme.IdOrganisme <> "GDS67")
            btnImprDetailTitre.Enabled = _Facture.HasTitre And Not _Facture.HasEditionCopieTitre

            ' Current is Nothing when the editions list is empty, which disables the three
            ' row-dependent buttons below.
            Dim objEfh As EditHistoViewFact = DirectCast(dBindEditions.Current, EditHistoViewFact)

            If objEfh Is Nothing Then
                Btn_Supprimer.Enabled = False
                Btn_Reedition.Enabled = False
                Btn_PrintRelance.Enabled = False
            Else
                ' All conditions must hold. For example, with RestePayer at 0, reminders stay
                ' disabled even if the model allows them. Because And does not short-circuit,
                ' objEfh.Modele is read even when earlier terms are False.
                Btn_PrintRelance.Enabled = dBindEditions.Count > 0 And objEfh.IsAllowedAjout And _Facture.RestePayer > 0 And objEfh.Modele.CanEditRelance
                ' Deletion is only offered for the entry that is last in rank, and only if that
                ' entry permits removal.
                Btn_Supprimer.Enabled = objEfh.EstDernierRang And objEfh.IsAllowedSuppression
                Btn_Reedition.Enabled = objEfh.Modele.HasReedition
            End If
        End Sub
#End Region
#End Region

#Region "Suivi des paiements"
        Private Sub MajAffiche_Paiements()
            If _Facture IsNot Nothing Then
                If _Facture.EstFacture Then
                    SubPan_Paiements.Dock = DockStyle.Top
                    ' The grid panel takes the remaining height above the payment editor, less a
                    ' 6-pixel margin. For example, a 400-pixel panel with a 150-pixel editor gives
                    ' 244.
                    SubPan_Paiements.Height = (Pan_SuiviPaiement.Height - ucMajPaiement.Height) - 6
                    ucMajPaiement.Visible = True
                Else
                    ' For other document types the editor is hidden and the payment grid fills the
                    ' whole panel.
                    SubPan_Paiements.Dock = DockStyle.Fill
                    ucMajPaiement.Visible = False
                End If

            End If
        End Sub
#End Region


#Region "Gestion dGrid_Paiements"
        Private Sub dGrid_Paiements_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dGrid_Paiements.DataError
            ' Handling and cancelling the error keeps the grid from showing its default error
            ' dialog when a cell value cannot be displayed or parsed.
            e.Cancel = True
        End Sub
        Private Sub dGrid_Paiements_DoubleClick(sender As Object, e As EventArgs) Handles dGrid_Paiements.DoubleClick
            ' Only documents of type "F" open a payment in the editor on double-click.
            If _Facture.TypeFacture = "F" Then
                Dim objPaiement As Paiement = DirectCast(dBindPaiements.Current, Paiement)

                If objPaiement IsNot Nothing Then
                    ucMajPaiement.LoadPaiement(objPaiement)
                End If
            End If
        End Sub

        Private Sub dGrid_Paiements_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dGrid_Paiements.CellFormatting
            ' Header cells have a negative index and no bound item, so they are skipped.
            If e.ColumnIndex >= 0 And e.RowIndex >= 0 Then
                Dim objPaiement As Paiement = DirectCast(dGrid_Paiements.Rows(e.RowIndex).DataBoundItem, Paiement)

                ' Rows with a payment incident are shaded pink, with a darker pink when selected.
                If objPaiement.HasIncidentPaiement Then
                    e.CellStyle.BackColor = System.Drawing.Color.FromArgb(255, 192, 203)
                    e.CellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(205, 142, 153)
                End If

                ' This check runs after the incident colouring. On an unvalidated payment, the
                ' three validation columns are shown grey and override the pink.
                If Not objPaiement.HasValidation Then
                    Dim strName As String = dGrid_Paiements.Columns(e.ColumnIndex).Name

                    If strName = "Col_DtValidation" OrElse strName = "Col_LibTypeValidation" OrElse strName = "Col_LibBordereau" Then
                        e.CellStyle.BackColor = System.Drawing.Color.FromArgb(192, 192, 192)
                        e.CellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(192, 192, 192)
                    End If
                End If
            End If
        End Sub

        Private Sub dBindPaiements_ListChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs) Handles dBindPaiements.ListChanged
            Lbl_TitGridPaiements.Text = "Liste des paiements effectu�s (Nb : {0})".ToFormatInvariant(dBindPaiements.Count)
        End Sub
#End Region

#Region "ucMajPaiement"
        Private Sub ucMajPaiement_PaiementUpdated(sender As Object, e As PaiementUpdatedEventArgs) Handles ucMajPaiement.PaiementUpdated
            Try
                ' La ligne <If> suivante ci-dessous emp�che dans certains cas la valeur <e.Action = ActionRealiseSurObjet.None> d'appeller le <PaiementUpdatedEventArgs>
                If e.Action <> Nothing Then
                    ' The editor's action is applied to the invoice's payment collection, which
                    ' adds, updates or removes the payment there.
                    _Facture.Paiements.UpdateElement(e.CurrentPaiement, e.Action)
                End If
                ' Refreshing the current invoice item makes controls bound to the invoice re-read
                ' values that depend on its payments.
                dBindFacture.ResetCurrentItem()
            Catch ex As ArgumentNullException
                ' Failures from the collection update are reported to the user instead of leaving
                ' the handler.
                UserMessage.MessageException(ex)
            Catch ex As UpdateEntityCollectionException(Of Paiement)
                UserMessage.MessageException(ex)
            End Try
        End Sub
#End Region

#Region "Affichage infos diminutions"
        Private Sub dBindDiminutions_ListChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs) Handles dBindDiminutions.ListChanged
            ' As with the other grids, the title shows the current number of bound reductions.
            Lbl_TitGridDiminutions.Text = "Liste des diminutions de recette rattach�es � cette facture (Nb: {0})".ToFormatInvariant(dBindDiminutions.Count)
        End Sub
        Private Sub MajAffiche_Diminutions()
            Dim objFacture As Facture = Me._Facture

            If objFacture IsNot Nothing Then
            End If
        End Sub
#End Region

    End Class
End Namespace
