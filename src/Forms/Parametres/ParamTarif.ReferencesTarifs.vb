' Handles the reference and tariff sections of the ParamTarif form, where buttons validate, save
' or delete the object held by an edit binding and then reload lists and redraw the selection.
' Tariff editing is driven by _Tarif_Mode, which a grid double-click sets to Update, Btn_NewTarif
' sets to Insert and Reset_ModifTarif sets to Aucun. MajBoutons_Tarif reads that mode and the
' bound objects, so it must run after every change to either. The TVA and account combos depend on
' the tariff's start date, and their values are written back into the tariff just before saving.
Imports GallaTor.Common
Imports GallaTor.Extensions
Imports GallaTor.UI.Core
Imports GallaTor.UI.Specialized
Imports Lordaren.Core.Extensions
Imports Lordaren.Facturation.Objets
Imports Krypton.Toolkit

Namespace Forms.Parametres
    Partial NotInheritable Class ParamTarif
        Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

#Region "Actions sur les R�f�rences"

        ''' <summary>
        ''' A missing or invalid reference discards the edit. After a save attempt the edit area is
        ''' always reset and the category redrawn, but the reference list is reloaded only when the
        ''' save succeeded.
        ''' </summary>
        Private Sub Btn_AjouterReference_Click(sender As Object, e As EventArgs) Handles Btn_AjouterReference.Click
            Dim tempRef As ReferenceArticle = TryCast(dBind_ModifReference.Current, ReferenceArticle)

            If tempRef Is Nothing OrElse Not tempRef.Validate() Then
                Reset_ModifReference()
                ' Cancel changes
                Exit Sub
            End If

            If tempRef.SaveToDatabase Then
                LoadReferences()
            End If

            Reset_ModifReference()
            RedrawCurrentCategorie()
        End Sub

        ''' <summary>
        ''' Follows the add flow step for step, and only a successful save reloads the reference
        ''' list.
        ''' </summary>
        Private Sub Btn_ModifierReference_Click(sender As Object, e As EventArgs) Handles Btn_ModifierReference.Click
            Dim tempRef As ReferenceArticle = TryCast(dBind_ModifReference.Current, ReferenceArticle)

            If tempRef Is Nothing OrElse Not tempRef.Validate() Then
                Reset_ModifReference()
                ' Cancel changes
                Exit Sub
            End If

            If tempRef.SaveToDatabase Then LoadReferences()
            Reset_ModifReference()
            RedrawCurrentCategorie()
        End Sub

        ''' <summary>
        ''' Delete must return True before SaveToDatabase runs. A missing reference or a False
        ''' result resets the edit area without saving.
        ''' </summary>
        Private Sub Btn_SupprimerReference_Click(sender As Object, e As EventArgs) Handles Btn_SupprimerReference.Click
            Dim tmpRef As ReferenceArticle = TryCast(dBind_ModifReference.Current, ReferenceArticle)
            If tmpRef Is Nothing OrElse Not tmpRef.Delete Then
                ' Cancel
                Reset_ModifReference()
                Exit Sub
            End If

            If tmpRef.SaveToDatabase Then LoadReferences()
            Reset_ModifReference()
            RedrawCurrentCategorie()
        End Sub

#End Region

#Region "R�conduction des tarifs sur une categorie"

        ''' <summary>
        ''' Reconducts each reference of the selected category to the next year and counts the
        ''' successes. Example: with 5 references of which 3 return True, the final message reports
        ''' 3.
        ''' </summary>
        Private Sub btnReconduireCategorie_Click(sender As Object, e As EventArgs) Handles btnReconduireCategorie.Click
            Dim cat As CategorieArticle = TryCast(dBind_Categorie.Current, CategorieArticle)
            If cat Is Nothing Then Exit Sub

            Dim nbRefReconduites As Integer = 0

            Dim lstRef As ReferenceArticleCollection = ReferenceArticleCollection.Load(cat)
            ' A Nothing collection gives the same warning as a count of zero, so an empty category
            ' and a failed load end the same way.
            If lstRef Is Nothing Then
                UserMessage.MessageWarning("Reconduction non réalisée.", "Aucun produit actif n'est éligible à la reconduction automatique du tarif sur l'année N+1.")
                Exit Sub
            End If

            CursorSetHourglass()

            For Each Reference As ReferenceArticle In lstRef
                If Reference.ReconduireTarifAnneeSuivante Then nbRefReconduites += 1
            Next

            ' Both lists are reloaded and both edit areas reset so that the grids and edit fields
            ' show what the reconduction wrote.
            LoadReferences()
            dBind_Reference.ResetBindings(False)
            Reset_ModifReference()

            LoadTarifs()
            dBind_Tarif.ResetBindings(False)
            Reset_ModifTarif()

            ' The cursor is restored before any message box, so it does not stay an hourglass
            ' while the message is shown.
            Me.CursorSetDefaut()

            If nbRefReconduites = 0 Then
                UserMessage.MessageWarning("Reconduction non réalisée.", "Aucun produit actif n'est éligible à la reconduction automatique du tarif sur l'année N+1.")
            Else
                UserMessage.MessageInformation("Reconduction terminée.", "La reconduction automatique du tarif sur l'année N+1 a été réalisée pour {0} produit(s).", nbRefReconduites)
            End If
        End Sub

#End Region

#Region "Gestion du remplissage des dBind et rafraichissmments de l'affichage"

        ''' <summary>
        ''' Fills the offre service combo with entry 0 "[Non affecté]" first, followed by the
        ''' organism's offers. With no organism selected, only that entry is offered.
        ''' </summary>
        Private Sub LoadCombos_Reference()
            Dim org As InterServices.Objets.Organisme = ctlOrg_Organisme.Organisme

            ' Recuperation des libelles des offres de services de l'organisme
            Dim tmpCollOffreServices As New IntegerComboItemCollection From {
                    {0, "[Non affecté]"}
                }

            If org IsNot Nothing Then
                For Each offreService As OffreService In OffreServiceCollection.Load(org)
                    tmpCollOffreServices.Add(offreService.IdOffreService, offreService.Intitule)
                Next
            End If

            cmbOffreService.Initialize(tmpCollOffreServices)
        End Sub

        ''' <summary>
        ''' The position is saved before the reset and put back after it, so the same reference
        ''' stays selected while the category is redrawn too.
        ''' </summary>
        Private Sub RedrawCurrentReference()
            Dim x As Integer = dBind_Reference.Position
            dBind_Reference.ResetBindings(True)
            dBind_Reference.Position = x
            RedrawCurrentCategorie()
        End Sub

#End Region

        Private Sub ckShowHiddenReferences_CheckedChanged(sender As Object, e As EventArgs) Handles ckShowHiddenReferences.CheckedChanged
            ' Changes made before _FormLoaded is set do not trigger a reload.
            If (_FormLoaded) Then
                LoadReferences()
            End If
        End Sub

#Region "Gestion des tarifs"

        Private Sub dGrid_TarifArticle_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dGrid_TarifArticle.DataError
            ' Only errors raised while displaying a cell are cancelled; errors in other contexts
            ' are left as they are.
            If e.Context = DataGridViewDataErrorContexts.Display Then
                e.Cancel = True
            End If
        End Sub

        Private Sub dGrid_TarifArticle_DoubleClick(sender As Object, e As EventArgs) Handles dGrid_TarifArticle.DoubleClick
            If dBind_Tarif.Current Is Nothing Then
                Reset_ModifTarif()
            Else
                ' Two separate copies are made: one feeds the combos and the other is bound for
                ' editing. Edits therefore do not touch the grid's row until a save replaces it in
                ' _Tarifs.
                Dim tarif As TarifArticle = DirectCast(dBind_Tarif.Current, TarifArticle).Copy()

                Me.LoadCombosTarif(tarif)

                dBind_ModifTarif.DataSource = DirectCast(dBind_Tarif.Current, TarifArticle).Copy()
                _Tarif_Mode = GallaTor.Objets.Core.ModeMajObjet.Update
            End If

            MajBoutons_Tarif()
        End Sub

#Region "Combobox et reset"

        ''' <summary>
        ''' Each combo starts with code 0 "[Non affecté]" holding an empty object, so a zero code
        ''' always selects an entry. Real accounts are added only when the tariff has an organism
        ''' with an accounting and a start date other than the default, because every list is loaded
        ''' for that date. With Nothing, the combos get only the placeholder and no code to select.
        ''' </summary>
        Private Sub LoadCombosTarif(ByVal tarif As TarifArticle)
            Dim lstSecteurTva As New IntegerComboItemCollection
            Dim lstCptBudget As New IntegerComboItemCollection
            Dim lstCptAnalytique As New IntegerComboItemCollection

            lstSecteurTva.Add(0, "[Non affecté]", New SecteurTva)
            lstCptBudget.Add(0, "[Non affecté]", New CompteBudgetaire)
            lstCptAnalytique.Add(0, "[Non affecté]", New CompteAnalytique)

            If tarif IsNot Nothing AndAlso tarif.Organisme IsNot Nothing AndAlso tarif.Organisme.Comptabilite IsNot Nothing Then
                If tarif.DateDebutValidite <> Nothing Then

                    For Each secteurTva As SecteurTva In SecteurTvaCollection.Load(tarif.DateDebutValidite, tarif.Comptabilite)
                        lstSecteurTva.Add(secteurTva.IdSecteurTva, secteurTva.LibelleComplet, secteurTva)
                    Next

                    ' CBudg
                    For Each cpBudg As CompteBudgetaire In CompteBudgetaireCollection.Load(tarif.DateDebutValidite, tarif.Comptabilite)
                        lstCptBudget.Add(cpBudg.IdCompteBudgetaire, cpBudg.LibelleComplet, cpBudg)
                    Next


                    For Each cpAnalytique As CompteAnalytique In CompteAnalytiqueCollection.Load(tarif.DateDebutValidite, tarif.Comptabilite)
                        lstCptAnalytique.Add(cpAnalytique.IdCompteAnalytique, cpAnalytique.LibelleComplet, cpAnalytique)
                    Next
                End If
            End If

            If tarif Is Nothing Then
                cmbSecteurTva.Initialize(lstSecteurTva)
                cmbCompteBugetaire.Initialize(lstCptBudget)
                cmbSectionAnalytique.Initialize(lstCptAnalytique)
            Else
                cmbSecteurTva.Initialize(lstSecteurTva, tarif.CodeIdSecteurTva)
                cmbCompteBugetaire.Initialize(lstCptBudget, tarif.CodeCompteBudgetaire)
                cmbSectionAnalytique.Initialize(lstCptAnalytique, tarif.CodeCompteAnalytique)
            End If
        End Sub

        ''' <summary>
        ''' Binding only the type leaves the edit binding with no current item, which
        ''' MajBoutons_Tarif reads as nothing being edited, so it locks the fields. The mode returns
        ''' to Aucun and the combos fall back to the placeholder.
        ''' </summary>
        Private Sub Reset_ModifTarif()
            dBind_ModifTarif.DataSource = GetType(TarifArticle)
            _Tarif_Mode = GallaTor.Objets.Core.ModeMajObjet.Aucun
            LoadCombosTarif(Nothing)

            MajBoutons_Tarif()
        End Sub

#End Region

        ''' <summary>
        ''' A zero unit amount passes only if the user answers Yes, while any other amount passes
        ''' without a question. A No returns False, so the caller keeps the edit open.
        ''' </summary>
        Private Shared Function CheckTarif(ByVal ta As TarifArticle) As Boolean
            If ta.MontantUnitHT = 0 Then
                If UserMessage.MessageQuestion(MessageQuestionType.YesNo, "Montant à vérifier", "Le montant unitaire HT de ce tarif est à 0,00 €." & vbCrLf & vbCrLf & "Etes-vous sûr de vouloir valider ce tarif avec un montant égal à zéro ? ") = UserMessageResponse.No Then
                    Return False
                End If
            End If

            Return True
        End Function

#Region "Gestion des boutons"

        ''' <summary>
        ''' Recomputes every tariff control from the grid's current tariff, the current reference,
        ''' the edit binding and _Tarif_Mode.
        ''' </summary>
        Private Sub MajBoutons_Tarif()
            ' *** Lien Octagri ***
            btnLinkOctagri.Enabled = dBind_Tarif.Current IsNot Nothing AndAlso DirectCast(dBind_Tarif.Current, TarifArticle).LienHttpOctagri IsNot Nothing

            ' *** Reconduction ***
            If dBind_Reference.Current Is Nothing Then
                btnReconduireTarif.Enabled = False
            Else
                Dim isOk As Boolean = True
                Dim tempRef As ReferenceArticle = DirectCast(dBind_Reference.Current, ReferenceArticle)
                ' Reconduction is allowed only if a tariff of the current reference is loaded for
                ' the date three months before now and that tariff reports
                ' EstDernierDansCategorie. Finding no tariff, or getting False, disables the
                ' button.
                Const NB_MOIS_AVANT = 3

                Dim dtVerif = DateTime.Now

                ' Recuperation du tarif le plus r�cent.
                Dim t As TarifArticle = TarifArticle.Load(DateOnly.FromDateTime(dtVerif.AddMonths(-NB_MOIS_AVANT)), tempRef)
                If t Is Nothing Then
                    isOk = False
                Else
                    If t.EstDernierDansCategorie = False Then isOk = False
                End If

                btnReconduireTarif.Enabled = isOk
            End If

            ' When nothing is being edited, every field is locked and only Btn_NewTarif can start
            ' an edit, and only when _References holds at least one item.
            If dBind_ModifTarif.Current Is Nothing Then
                Txt_Libelle.TextEnabled = False
                Txt_MontantUnitHT.TextEnabled = False
                DtPick_DtDebValidite.DateEnabled = False
                DtPick_DtDebValidite.Checked = False
                DtPick_DtFinValidite.DateEnabled = False
                DtPick_DtFinValidite.Checked = False
                ckEstRemisable.Enabled = False
                Btn_EffacerTarif.Enabled = False
                Btn_AjouterTarif.Enabled = False
                Btn_ModifierTarif.Enabled = False
                Btn_SupprimerTarif.Enabled = False
                Btn_NewTarif.Enabled = _References IsNot Nothing AndAlso _References.Count > 0


                cmbSecteurTva.ListeEnabled = False
                cmbCompteBugetaire.ListeEnabled = False
                cmbSectionAnalytique.ListeEnabled = False
                cmbRythmeFacturation.ListeEnabled = False

                lblIdTarif.Text = "ID: N/A"
            Else
                Dim t As TarifArticle = DirectCast(dBind_ModifTarif.Current, TarifArticle)
                ' A used tariff keeps its amount and remisable flag locked, while its label, dates
                ' and combos stay editable.
                Dim estUtilise As Boolean = t.EstUtilise

                Txt_Libelle.TextEnabled = True
                Txt_MontantUnitHT.TextEnabled = Not estUtilise
                DtPick_DtDebValidite.DateEnabled = True
                DtPick_DtFinValidite.DateEnabled = True

                ckEstRemisable.Enabled = Not estUtilise

                Btn_EffacerTarif.Enabled = True
                ' Insert enables only Ajouter and Update enables Modifier. Supprimer also needs an
                ' unused tariff, because "=" is evaluated before "And".
                Btn_AjouterTarif.Enabled = _Tarif_Mode = GallaTor.Objets.Core.ModeMajObjet.Insert
                Btn_ModifierTarif.Enabled = _Tarif_Mode = GallaTor.Objets.Core.ModeMajObjet.Update
                Btn_SupprimerTarif.Enabled = _Tarif_Mode = GallaTor.Objets.Core.ModeMajObjet.Update And Not estUtilise
                Btn_NewTarif.Enabled = False


                cmbSecteurTva.ListeEnabled = True
                cmbCompteBugetaire.ListeEnabled = True
                cmbSectionAnalytique.ListeEnabled = True
                cmbRythmeFacturation.ListeEnabled = True

                lblIdTarif.Text = "ID: {0}".ToFormatInvariant(t.IdTarifArticle)

            End If

        End Sub

#End Region

        ''' <summary>
        ''' Nothing happens when the grid has no current tariff. The Using block disposes whatever
        ''' OpenUrl returns right after the call.
        ''' </summary>
        Private Sub btnLinkOctagri_Click(sender As Object, e As EventArgs) Handles btnLinkOctagri.Click
            Dim t As TarifArticle = dBind_Tarif.Current

            If t IsNot Nothing Then
                Using Navigateur.OpenUrl(t.LienHttpOctagri)
                End Using
            End If
        End Sub

        Private Sub Btn_NewTarif_Click(sender As Object, e As EventArgs) Handles Btn_NewTarif.Click
            ' An organism, a category and a reference must all be selected, otherwise no tariff is
            ' prepared.
            If ctlOrg_Organisme.Organisme Is Nothing OrElse dBind_Categorie.Current Is Nothing OrElse dBind_Reference.Current Is Nothing Then
                Exit Sub
            End If

            Dim tempTarif As TarifArticle = Nothing
            ' The last tariff in _Tarifs serves as the model for the new one.
            If _Tarifs IsNot Nothing AndAlso _Tarifs.Count > 0 Then
                tempTarif = _Tarifs(_Tarifs.Count - 1)
            End If

            Dim ta As New TarifArticle With {
                            .CodeOrganisme = ctlOrg_Organisme.Organisme.IdOrganisme,
                            .CodeCategorie = DirectCast(dBind_Categorie.Current, CategorieArticle).IdCategorie,
                            .CodeReference = DirectCast(dBind_Reference.Current, ReferenceArticle).IdReference
                            }


            ' With no model, the label comes from the reference. The other fields come from
            ' _LastModifiedTarif when a previous add or modify kept one, or else from defaults: no
            ' accounts and rhythm "P".
            If tempTarif Is Nothing Then
                ta.Libelle = DirectCast(dBind_Reference.Current, ReferenceArticle).LibelleReference

                If _LastModifiedTarif Is Nothing Then
                    ta.CodeCompteBudgetaire = 0
                    ta.CodeCompteAnalytique = 0
                    ta.RythmeFacturation = "P"
                Else
                    ta.DateDebutValidite = _LastModifiedTarif.DateDebutValidite
                    ta.DateFinValidite = _LastModifiedTarif.DateFinValidite
                    ta.CodeCompteBudgetaire = _LastModifiedTarif.CodeCompteBudgetaire
                    ta.CodeCompteAnalytique = _LastModifiedTarif.CodeCompteAnalytique
                    ta.CodeIdSecteurTva = _LastModifiedTarif.CodeIdSecteurTva
                    ta.Remisable = _LastModifiedTarif.Remisable
                    ta.RythmeFacturation = _LastModifiedTarif.RythmeFacturation
                End If
            Else
                ta.Libelle = tempTarif.Libelle
                ' The new period starts the day after the model ends, or today when the model has
                ' no end date. Example: a model ending on the last day of a year yields a start on
                ' the first day of the next year.
                ta.DateDebutValidite = If(tempTarif.DateFinValidite <> Nothing, tempTarif.DateFinValidite.AddDays(1), GallaTor.TimeDateHelpers.DateOnlyHelper.Now)

                ta.CodeCompteBudgetaire = tempTarif.CodeCompteBudgetaire
                ta.CodeCompteAnalytique = tempTarif.CodeCompteAnalytique
                ta.CodeIdSecteurTva = tempTarif.CodeIdSecteurTva
                ta.Remisable = tempTarif.Remisable
                ta.RythmeFacturation = tempTarif.RythmeFacturation
            End If

            Me.LoadCombosTarif(ta)

            ' Each copied code is kept only if its secteur or account exists and is valid on the
            ' new start date. Valid means its start is not after that date and it either has no
            ' end or ends on or after that date; otherwise the code drops to 0, the placeholder.
            ' Example: an account ending the day before the new start is cleared.
            Dim dateDebutVal As DateOnly = ta.DateDebutValidite
            Dim sectTva As SecteurTva = SecteurTva.GetSecteurTva(ta.CodeIdSecteurTva)
            If sectTva Is Nothing Then
                ta.CodeIdSecteurTva = 0
            ElseIf sectTva.DateDebutValidite > dateDebutVal Or (sectTva.DateFinValidite <> Nothing And sectTva.DateFinValidite < dateDebutVal) Then
                ta.CodeIdSecteurTva = 0
            End If

            Dim cpBudg As CompteBudgetaire = ta.CompteBudgetaire
            If cpBudg Is Nothing Then
                ta.CodeCompteBudgetaire = 0
            ElseIf cpBudg.DateDebutValidite > dateDebutVal Or (cpBudg.DateFinValidite <> Nothing And cpBudg.DateFinValidite < dateDebutVal) Then
                ta.CodeCompteBudgetaire = 0
            End If

            Dim cpAnalytique As CompteAnalytique = ta.CompteAnalytique
            If cpAnalytique Is Nothing Then
                ta.CodeCompteAnalytique = 0
            ElseIf cpAnalytique.DateDebutValidite > dateDebutVal Or (cpAnalytique.DateFinValidite <> Nothing And cpAnalytique.DateFinValidite < dateDebutVal) Then
                ta.CodeCompteAnalytique = 0
            End If

            ' Binding the prefilled tariff in Insert mode is what lets MajBoutons_Tarif enable
            ' Ajouter.
            dBind_ModifTarif.DataSource = ta
            _Tarif_Mode = GallaTor.Objets.Core.ModeMajObjet.Insert

            MajBoutons_Tarif()
        End Sub

        Private Sub Btn_EffacerTarif_Click(sender As Object, e As EventArgs) Handles Btn_EffacerTarif.Click
            Reset_ModifTarif()
        End Sub

        Private Sub Btn_AjouterTarif_Click(sender As Object, e As EventArgs) Handles Btn_AjouterTarif.Click
            Dim t As TarifArticle = TryCast(dBind_ModifTarif.Current, TarifArticle)

            If t Is Nothing Then
                Reset_ModifTarif()
                Exit Sub
            End If

            ' As in the modify path, the codes come from the combos at save time.
            t.CodeIdSecteurTva = CType(cmbSecteurTva.SelectedValue, Integer)
            t.CodeCompteBudgetaire = CType(cmbCompteBugetaire.SelectedValue, Integer)
            t.CodeCompteAnalytique = CType(cmbSectionAnalytique.SelectedValue, Integer)

            ' A No to the zero-amount question leaves the edit untouched. A failed Validate also
            ' exits without a reset, so the user can correct the fields.
            If CheckTarif(t) Then
                If t.Validate() Then
                    ' Only a successful save adds the reloaded tariff to _Tarifs, yet the edit
                    ' area still closes below.
                    If t.SaveToDatabase() Then
                        t.Reload()
                        _Tarifs.Add(t)
                    End If
                Else
                    ' Validate = false
                    Exit Sub
                End If


                ' Sauvegarde le dernier objet modifi� avant l'appel du reset.
                _LastModifiedTarif = t.Copy()

                ' The grid is refreshed on both sides of Reset_ModifTarif. RedrawCurrentReference
                ' then refreshes the reference and category views while keeping the selected
                ' reference.
                dBind_Tarif.ResetBindings(False)
                Reset_ModifTarif()
                dBind_Tarif.ResetBindings(False)

                RedrawCurrentReference()
            End If
        End Sub

        Private Sub Btn_ModifierTarif_Click(sender As Object, e As EventArgs) Handles Btn_ModifierTarif.Click
            Dim t As TarifArticle = TryCast(dBind_ModifTarif.Current, TarifArticle)

            If t Is Nothing Then
                Reset_ModifTarif()
                Exit Sub
            End If

            t.CodeIdSecteurTva = CType(cmbSecteurTva.SelectedValue, Integer)
            t.CodeCompteBudgetaire = CType(cmbCompteBugetaire.SelectedValue, Integer)
            t.CodeCompteAnalytique = CType(cmbSectionAnalytique.SelectedValue, Integer)

            ' Validate runs only after CheckTarif accepts the amount, and on either failure the
            ' edit stays open.
            If CheckTarif(t) AndAlso t.Validate Then
                If t.SaveToDatabase Then
                    t.Reload()

                    ' R�cup�ration de l'index du tarif trait� dans la collection.
                    Dim idxTa As Integer = _Tarifs.FindObjectIndexByGuid(t.ObjectId)
                    ' The tariff is found by ObjectId, and -1 means it is not in _Tarifs, so the
                    ' list is left as it is.
                    If idxTa <> -1 Then
                        ' Remplace le tarif actuel dans la collection par le tarif modifi� pour garder les changements dans l'autogrid.
                        _Tarifs(idxTa) = t
                    End If
                End If

                ' Sauvegarde le dernier objet modifi� avant l'appel du reset.
                _LastModifiedTarif = t.Copy()

                dBind_Tarif.ResetBindings(False)
                Reset_ModifTarif()
                dBind_Tarif.ResetBindings(False)
                RedrawCurrentReference()
            End If
        End Sub

        Private Sub Btn_SupprimerTarif_Click(sender As Object, e As EventArgs) Handles Btn_SupprimerTarif.Click
            Dim t As TarifArticle = TryCast(dBind_ModifTarif.Current, TarifArticle)

            If t Is Nothing OrElse Not t.Delete() Then
                Reset_ModifTarif()
                Exit Sub
            End If

            ' The index is taken before saving. The tariff is removed only when the save succeeds
            ' and it was found in _Tarifs.
            Dim idxTa As Integer = _Tarifs.FindObjectIndexByGuid(t.ObjectId)

            If t.SaveToDatabase AndAlso idxTa <> -1 Then
                _Tarifs.RemoveAt(idxTa)
            End If

            dBind_Tarif.ResetBindings(False)

            Reset_ModifTarif()
            dBind_Tarif.ResetBindings(False)
            RedrawCurrentReference()
        End Sub

#Region "R�conduction d'un tarif sur une r�fence en N+1."

        ''' <summary>
        ''' Reconduit le dernier tarif sur l'annee suivante pour le produit selectionn�.
        ''' </summary>
        Private Sub btnReconduireTarif_Click(sender As Object, e As EventArgs) Handles btnReconduireTarif.Click
            ' On failure the cursor is restored before the critical message and the lists are left
            ' as they are. On success the tariffs are reloaded and the edit area reset.
            Dim tempRef As ReferenceArticle = TryCast(dBind_Reference.Current, ReferenceArticle)
            If tempRef Is Nothing Then Exit Sub

            Me.CursorSetHourglass()

            If Not tempRef.ReconduireTarifAnneeSuivante Then
                Me.CursorSetDefaut()
                UserMessage.MessageCritical("Erreur", "Une erreur s'est produite dans le processus de reconduction automatique de la tarification de ce produit.")
                Exit Sub
            End If

            LoadTarifs()
            dBind_Tarif.ResetBindings(False)
            Reset_ModifTarif()

            Me.CursorSetDefaut()
            UserMessage.MessageInformation("Reconduction terminée.", "La reconduction en année N+1 du produit <{0}> est réalisée avec succès.", tempRef.LibelleReference)
        End Sub

#End Region

        ''' <summary>
        ''' The accounts offered depend on the start date, so every date change reloads the combos
        ''' and reselects the tariff's codes. With no tariff being edited, only the placeholders
        ''' remain.
        ''' </summary>
        Private Sub DtPick_DtDebValidite_ValueChanged(sender As Object, e As EventArgs) Handles DtPick_DtDebValidite.ValueChanged
            Dim ta As TarifArticle = TryCast(dBind_ModifTarif.Current, TarifArticle)

            If ta IsNot Nothing Then
                ta.DateDebutValidite = DateOnly.FromDateTime(DtPick_DtDebValidite.Value)
            End If

            Me.LoadCombosTarif(ta)
        End Sub

#End Region

#Region "Controles diverses"

        Private Sub Txt_MontantUnitHT_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_MontantUnitHT.KeyPress
            ' A typed period becomes a comma before it reaches the box, so amounts are entered
            ' with a comma as the decimal separator.
            If e.KeyChar = "."c Then
                e.KeyChar = ","c
            End If
        End Sub

#End Region
    End Class
End Namespace
