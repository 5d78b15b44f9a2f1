' Manages the category, reference and tariff lists of the article-pricing settings form, each
' bound to its own binding source and loaded from the level above it. Changing the organisme
' reloads the categories. A change of current category resets its edit panel and reloads
' references, and a change of current reference reloads tariffs. Each level has a separate edit
' source with a ModeMajObjet field (None, Add or Modify) that MajBoutons_* turns into which fields
' and buttons are enabled. Save and delete go through the edited object and then reload the list.
' The bulk carry-over walks every category and reference, then rebuilds all three levels in
' top-down order.
Option Explicit On
Option Strict On

Imports Lordaren.Facturation.Objets
Imports GallaTor
Imports GallaTor.UI
Imports GallaTor.UI.Core
Imports Lordaren.Facturation.Objets.DictionarySpecialized
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Editions
Imports System.Windows.Forms
Imports GallaTor.UI.Specialized
Imports GallaTor.Objets.References
Imports GallaTor.Objets.Core
Imports GallaTor.Winforms.Core

Namespace Forms.Parametres

    Partial Public NotInheritable Class ParamTarif
        Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm


        Private Sub Btn_Imprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Imprimer.Click
            ' The print dialog gets today's date and a category choice list whose first entry is
            ' the "all categories" item, followed by every category loaded for the current
            ' organisme, keyed by IdCategorie.
            Dim ParamImp As New ParamListeTarifs(ctlOrg_Organisme.Organisme, DateOnly.FromDateTime(Date.Today))
            Dim _dic As New StringComboItemCollection
            _dic.Add(CategorieArticle.AllCategorieArticle.IdCategorie, CategorieArticle.AllCategorieArticle.LibelleCategorie, CategorieArticle.AllCategorieArticle)
            For Each ca In CategorieArticleCollection.Load(ctlOrg_Organisme.Organisme)
                _dic.Add(ca.IdCategorie, ca.LibelleCategorie, ca)
            Next
            Using Frm As New PrintEtatParamListeTarifs(Me.Services)
                Frm.Init(ParamImp, "Facturation - Impression des tarifs", _dic)
                Frm.ShowDialog(InitialFormPosition.CenterParent, Me)
            End Using
        End Sub


        ''' <summary>
        ''' The totals come from the loaded collections and the visible counts from the binding
        ''' sources, so the difference is what the hide filters removed. Example: 12 categories
        ''' loaded with 9 shown gives "9 (+ 3 cachées)". A Nothing collection counts as 0. Tariffs
        ''' have no filter, so only their bound count is shown.
        ''' </summary>
        Protected Overrides Sub OnCompteElements(ByVal e As EventArgs)
            MyBase.OnCompteElements(e)
            Dim CA As Integer
            If _Categories IsNot Nothing Then CA = _Categories.Count
            Dim RA As Integer
            If _References IsNot Nothing Then RA = _References.Count
            Dim CAU As Integer = dBind_Categorie.Count
            Dim RAU As Integer = dBind_Reference.Count
            Dim CAC As Integer = CA - CAU
            Dim RAC As Integer = RA - RAU
            StatusSetInfo(FormIcons.Information,
                          "Nb catégories : {0} (+ {1} cachées)   -   Nb type tarifs : {2} (+ {3} cachés)   -   Nb Tarifs : {4}",
                          False,
                          CAU, CAC, RAU, RAC, dBind_Tarif.Count)
        End Sub

        Private Sub LoadCategories()
            ' With no organisme, nothing is loaded and the source is set to the CategorieArticle
            ' type instead of a list, so the grid has no rows to show.
            _Categories = If(ctlOrg_Organisme.Organisme Is Nothing, Nothing, CategorieArticleCollection.Load(ctlOrg_Organisme.Organisme))
            If _Categories Is Nothing Then
                dBind_Categorie.DataSource = GetType(CategorieArticle)
            Else
                If ckShowHiddenCategories.Checked Then
                    dBind_Categorie.DataSource = (From c1 As CategorieArticle In _Categories Order By c1.IdCategorie).ToList
                Else
                    ' A category is hidden when it is used but has no active reference. These are
                    ' the same rows the grid strikes through when hidden ones are shown. Unused
                    ' categories always stay visible. Both lists are sorted by IdCategorie.
                    dBind_Categorie.DataSource = (From c2 As CategorieArticle
                                                 In _Categories
                                                 Where (c2.PossedeReferenceActive Or Not c2.EstUtilise)
                                                 Order By c2.IdCategorie).ToList
                End If
            End If
            ' Called at the end of each Load method, once the binding source holds its new list,
            ' so the counts in OnCompteElements match what is displayed.
            CompteElements()
        End Sub

        Private Sub LoadReferences()
            ' References always come from the current category row. With no current category,
            ' _References is Nothing and the grid gets the bare type.
            _References = If(dBind_Categorie.Current Is Nothing, Nothing, ReferenceArticleCollection.Load(CType(dBind_Categorie.Current, CategorieArticle)))
            dBind_Reference.DataSource = _References
            If _References Is Nothing Then
                ' On ne positionne aucune source de données, faute de référence pour la charger.
                dBind_Reference.DataSource = GetType(ReferenceArticle)
            Else
                If ckShowHiddenReferences.Checked Then
                    ' On affiche toutes les références du BL (peu importe qu'elles soient utilisées ou non)
                    dBind_Reference.DataSource = (From r1 As ReferenceArticle In _References Order By r1.IdReference).ToList
                Else
                    ' On n'affiche que les références du BL actives ou déjà utilisées.
                    dBind_Reference.DataSource = (From r1 As ReferenceArticle In _References
                                                  Where (r1.PossedeTarifActif Or Not r1.EstUtilise)
                                                  Order By r1.IdReference).ToList
                End If
            End If
            CompteElements()
        End Sub

        Private Sub LoadTarifs()
            ' Tariffs are bound directly without any hide filter. A Nothing result, when no
            ' reference is current, goes straight into DataSource.
            _Tarifs = If(dBind_Reference.Current Is Nothing, Nothing, TarifArticleCollection.Load(CType(dBind_Reference.Current, ReferenceArticle)))
            dBind_Tarif.DataSource = _Tarifs
            CompteElements()
        End Sub

        Private Sub LoadCombos()
            ' The special-type list starts with the Empty entry plus the dictionary values. Empty
            ' is sorted by Ordre along with the others, so its position depends on its own Ordre
            ' value.
            Dim _dicSpecial As RefFacturationDiversCollection = RefFacturationDiversCollection.NewInstance
            _dicSpecial.Add(RefFacturationDivers.Empty)
            _dicSpecial.AddRange(TypeSpecialReferenceArticleDictionary.NewInstance.Values)

            ' Dictionnaire de mise en forme
            Dim _cmbSpecial As New RefDiversComboItemCollection
            For Each Item In (From a In _dicSpecial Order By a.Ordre)
                _cmbSpecial.Add(Item)
            Next
            ' Initialisation de la class (ComboBoxEx qui gère la source de données)
            cmbTypeSpecial.Initialize(_cmbSpecial)


            ' Idem pour la combo Rythme
            Dim _dicRythme As RefFacturationDiversCollection = RefFacturationDiversCollection.NewInstance
            ' Unlike the special-type combo, no Empty entry is added to the rythme list.
            _dicRythme.AddRange(RythmeFacturationDictionary.NewInstance.Values)
            ' Dictionnaire de mise en forme
            Dim _cmbRythme As New RefDiversComboItemCollection
            For Each Item In (From a In _dicRythme Order By a.Ordre)
                _cmbRythme.Add(Item)
            Next
            ' Initialisation de la class (ComboBoxEx qui gère la source de données)
            cmbRythmeFacturation.Initialize(_cmbRythme)
        End Sub

        Private Sub Txt_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_MontantUnitHT.Enter,
                                                                                       Txt_TauxTVA.Enter,
                                                                                       Txt_Libelle.Enter
            ' All three handled controls must be LabeledTextBox, or the cast throws. Selecting the
            ' whole text on entry makes typing replace the old value.
            CType(sender, GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox).SelectAll()
        End Sub

        Private Sub ctlOrg_Organisme_OrganismeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctlOrg_Organisme.OrganismeChanged
            LoadCategories()
            LoadCombos_Reference()
            ' The last modified tariff is dropped so that the defaults applied on the next
            ' category change never touch a tariff from the previous organisme.
            _LastModifiedTarif = Nothing
        End Sub

        Private Sub dBind_Categorie_CurrentChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dBind_Categorie.CurrentChanged
            ' Switching category discards any category edit in progress before the references for
            ' the new row are loaded.
            Reset_ModifCategorie()
            ' Uses the full loaded collection, hidden categories included, which is the same rule
            ' MajBoutons_Reference applies.
            Btn_NewReference.Enabled = _Categories IsNot Nothing AndAlso _Categories.Count > 0
            LoadReferences()
            ' This runs after the references are reloaded: the last modified tariff gets analytic
            ' and budget codes of 0 and rythme "P" whenever the current category changes.
            If _LastModifiedTarif IsNot Nothing Then
                _LastModifiedTarif.CodeCompteAnalytique = 0
                _LastModifiedTarif.CodeCompteBudgetaire = 0
                _LastModifiedTarif.RythmeFacturation = "P"
            End If
        End Sub

        Private Sub dBind_Reference_CurrentChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dBind_Reference.CurrentChanged
            Reset_ModifReference()
            ' Unlike the category rule, this uses the filtered bound count, so hiding every
            ' reference also disables new-tariff creation.
            Btn_NewTarif.Enabled = dBind_Reference.Count > 0
            LoadTarifs()
        End Sub

        Private Sub dBind_Tarif_CurrentChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dBind_Tarif.CurrentChanged
            Reset_ModifTarif()
            CompteElements()
        End Sub

        ''' <summary>
        ''' CellFormatting runs once per cell. The flags of the last category seen are cached by
        ''' ObjectId, so PossedeReferenceActive and EstUtilise are read once per row rather than
        ''' once per cell. RowIndex -1 is the header row.
        ''' </summary>
        Private Sub dGrid_CategorieArticle_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dGrid_CategorieArticle.CellFormatting
            If e.RowIndex >= 0 Then
                Dim _cat As CategorieArticle = CType(dGrid_CategorieArticle.Rows(e.RowIndex).DataBoundItem, CategorieArticle)
                If _cat IsNot Nothing Then
                    If _CurrentDrawingCategorie Is Nothing OrElse _cat.ObjectId <> _CurrentDrawingCategorie.ObjectId Then
                        _CurrentDrawingCategorieActive = _cat.PossedeReferenceActive
                        _CurrentDrawingCategorieIsUsed = _cat.EstUtilise
                        _CurrentDrawingCategorie = _cat
                    End If
                    ' Struck through means used but with no active reference, which is the hidden
                    ' case. Red means never used. A category can only get one of the two styles,
                    ' because strikeout requires EstUtilise.
                    If Not _CurrentDrawingCategorieActive And _CurrentDrawingCategorieIsUsed Then
                        e.CellStyle.Font = New Font(e.CellStyle.Font, FontStyle.Strikeout)
                    End If
                    If Not _CurrentDrawingCategorieIsUsed Then
                        e.CellStyle.ForeColor = Color.Red
                    End If
                End If
            End If
        End Sub

        Private Sub dGrid_CategorieArticle_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dGrid_CategorieArticle.DataError
            ' Only errors raised while displaying a value are cancelled. Errors from other
            ' contexts keep the Cancel value the grid passed in.
            If e.Context = DataGridViewDataErrorContexts.Display Then
                e.Cancel = True
            End If
        End Sub

        Private Sub dGrid_CategorieArticle_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dGrid_CategorieArticle.DoubleClick
            ' Double-click is the only path in this code into category Modify mode. With no
            ' current row it falls back to a plain reset. The edit source receives the result of
            ' Copy(), not the listed object.
            If dBind_Categorie.Current Is Nothing Then
                Reset_ModifCategorie()
            Else
                dBind_ModifCategorie.DataSource = CType(dBind_Categorie.Current, CategorieArticle).Copy()
                _Categorie_Mode = ModeMajObjet.Modify
            End If
            MajBoutons_Categorie()
        End Sub

        Private Sub Reset_ModifCategorie()
            ' Binding the edit source to the type leaves it with no current item, which
            ' MajBoutons_Categorie treats as "nothing being edited".
            dBind_ModifCategorie.DataSource = GetType(CategorieArticle)
            _Categorie_Mode = ModeMajObjet.None
            MajBoutons_Categorie()
        End Sub

        ''' <summary>
        ''' Carry-over for all categories is allowed only once an organisme is chosen.
        ''' </summary>
        Private Sub MajBoutons_Categorie()
            ' Si pas encore d'organisme de paramétré, on ne propose pas la reconduction des données.
            If ctlOrg_Organisme.Organisme Is Nothing Then
                btnReconduireTout.Enabled = False
            Else
                btnReconduireTout.Enabled = True
            End If

            ' With nothing being edited, only "new" is available.
            If dBind_ModifCategorie.Current Is Nothing Then
                Txt_IDCategorie.TextEnabled = False
                Txt_LibCategorie.TextEnabled = False
                Btn_EffacerCategorie.Enabled = False
                Btn_AjouterCategorie.Enabled = False
                Btn_ModifierCategorie.Enabled = False
                Btn_SupprimerCategorie.Enabled = False
                Btn_NewCategorie.Enabled = True
            Else
                Dim _current As CategorieArticle = CType(dBind_ModifCategorie.Current, CategorieArticle)
                ' The identifier can be typed only when adding, so an existing category keeps its
                ' key. Add and Modify buttons follow the mode. Delete requires Modify mode and a
                ' category that is not in use. New stays off until the panel is cleared or saved.
                Txt_IDCategorie.TextEnabled = _Categorie_Mode <> ModeMajObjet.Modify
                Txt_LibCategorie.TextEnabled = True
                Btn_EffacerCategorie.Enabled = True
                Btn_AjouterCategorie.Enabled = _Categorie_Mode = ModeMajObjet.Add
                Btn_ModifierCategorie.Enabled = _Categorie_Mode = ModeMajObjet.Modify
                Btn_SupprimerCategorie.Enabled = _Categorie_Mode = ModeMajObjet.Modify And Not _current.EstUtilise
                Btn_NewCategorie.Enabled = False
            End If
        End Sub

        Private Sub Btn_NewCategorie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_NewCategorie.Click
            If ctlOrg_Organisme.Organisme IsNot Nothing Then
                ' A new category is attached to the current organisme before it is shown in the
                ' edit panel in Add mode.
                Dim _new As New CategorieArticle
                _new.Organisme = ctlOrg_Organisme.Organisme
                dBind_ModifCategorie.DataSource = _new
                _Categorie_Mode = ModeMajObjet.Add
                MajBoutons_Categorie()
            End If
        End Sub

        Private Sub Btn_EffacerCategorie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_EffacerCategorie.Click
            Reset_ModifCategorie()
        End Sub

        Private Sub Btn_AjouterCategorie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_AjouterCategorie.Click
            Dim _new As CategorieArticle = CType(dBind_ModifCategorie.Current, CategorieArticle)
            ' The list is reloaded only when validation and the save both succeed. The panel is
            ' reset in every case, so input that fails validation is cleared rather than kept for
            ' correction.
            If Not _new Is Nothing AndAlso _new.Validate Then
                If _new.SaveToDatabase Then LoadCategories()
                Reset_ModifCategorie()
            Else
                Reset_ModifCategorie()
            End If
        End Sub

        Private Sub Btn_ModifierCategorie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ModifierCategorie.Click
            Dim _new As CategorieArticle = CType(dBind_ModifCategorie.Current, CategorieArticle)
            ' Same flow as adding, applied to the object loaded by double-click. The grid shows
            ' the change only after LoadCategories.
            If Not _new Is Nothing AndAlso _new.Validate Then
                If _new.SaveToDatabase Then LoadCategories()
                Reset_ModifCategorie()
            Else
                Reset_ModifCategorie()
            End If
        End Sub

        Private Sub Btn_SupprimerCategorie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SupprimerCategorie.Click
            Dim _new As CategorieArticle = CType(dBind_ModifCategorie.Current, CategorieArticle)
            ' Delete() must return True before SaveToDatabase is called. The list reloads only if
            ' both succeed, and the panel is reset in every case.
            If Not _new Is Nothing AndAlso _new.Delete Then
                If _new.SaveToDatabase Then LoadCategories()
                Reset_ModifCategorie()
            Else
                Reset_ModifCategorie()
            End If
        End Sub

        Private Sub btnReconduireTout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReconduireTout.Click
            Dim _organisme = ctlOrg_Organisme.Organisme
            If _organisme IsNot Nothing Then
                Dim _tarifsReconduits As Integer = 0
                Dim _categoriesTraitees As Integer = 0
                ' Works on every category of the organisme, loaded fresh, regardless of the hide
                ' filter. A Nothing result returns before the hourglass is set, so the cursor is
                ' not left busy.
                Dim cats = CategorieArticleCollection.Load(_organisme)
                If cats Is Nothing Then
                    UserMessage.MessageWarning("Reconduction non réalisée.", "Aucun produit actif n'est éligible à la reconduction automatique du tarif sur l'année N+1.")
                    Return
                End If
                CursorSetHourglass()
                ' A category counts once when at least one of its references returns True.
                ' Example: A has 3 references of which 2 carry over, B has 1 that does not, C has
                ' 1 that does. The result is 3 tariffs in 2 categories.
                For Each cat In cats
                    Dim refs = ReferenceArticleCollection.Load(cat)
                    If refs IsNot Nothing Then
                        Dim _tarifsTraitesRef = 0
                        For Each ref As ReferenceArticle In refs
                            If ref.ReconduireTarifAnneeSuivante() Then _tarifsTraitesRef += 1
                        Next
                        If _tarifsTraitesRef > 0 Then
                            _categoriesTraitees += 1
                            _tarifsReconduits += _tarifsTraitesRef
                        End If
                    End If
                Next
                ' Recharge les données sans se positionner sur les infos courantes
                LoadCategories()
                ' The reload runs top-down, because each level loads from the current row of the
                ' level above it. Each level is rebound, its bindings refreshed without schema
                ' change, and its edit panel cleared.
                dBind_Categorie.ResetBindings(False)
                Reset_ModifCategorie()
                LoadReferences()
                dBind_Reference.ResetBindings(False)
                Reset_ModifReference()
                LoadTarifs()
                dBind_Tarif.ResetBindings(False)
                Reset_ModifTarif()
                CursorSetDefaut()
                ' Zero carried-over tariffs gives the same warning as an organisme with no
                ' categories.
                If _categoriesTraitees = 0 Then
                    UserMessage.MessageWarning("Reconduction non réalisée.", "Aucun produit actif n'est éligible à la reconduction automatique du tarif sur l'année N+1.")
                Else
                    UserMessage.MessageInformation("Reconduction terminée.",
                                                "La reconduction automatique du tarif sur l'année N+1 a été réalisée pour {0} produit(s) dans {1} catégorie(s).", _tarifsReconduits, _categoriesTraitees)
                End If
            End If
        End Sub

        ''' <summary>
        ''' ResetBindings(True) asks bound controls to re-read the schema as well as the values. The
        ''' saved index is then put back, which keeps the same row number selected, and the same
        ''' item only if the list order did not change.
        ''' </summary>
        Private Sub RedrawCurrentCategorie()
            Dim pos As Integer = dBind_Categorie.Position
            dBind_Categorie.ResetBindings(True)
            dBind_Categorie.Position = pos
        End Sub

        Private Sub ckShowHiddenCategories_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckShowHiddenCategories.CheckedChanged
            ' Ignored until _FormLoaded is set, so changes to the box before then do not trigger a
            ' load.
            If _FormLoaded Then
                LoadCategories()
            End If
        End Sub

        ''' <summary>
        ''' Same caching and styling as the category grid, keyed on active tariffs instead of active
        ''' references, with its own cache fields so the two grids do not overwrite each other's
        ''' state.
        ''' </summary>
        Private Sub dGrid_ReferenceArticle_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dGrid_ReferenceArticle.CellFormatting
            If e.RowIndex >= 0 Then
                Dim _ref As ReferenceArticle = CType(dGrid_ReferenceArticle.Rows(e.RowIndex).DataBoundItem, ReferenceArticle)
                If _ref IsNot Nothing Then
                    If _CurrentDrawingReference Is Nothing OrElse _ref.ObjectId <> _CurrentDrawingReference.ObjectId Then
                        _CurrentDrawingReferenceActive = _ref.PossedeTarifActif
                        _CurrentDrawingReferenceIsUsed = _ref.EstUtilise
                        _CurrentDrawingReference = _ref
                    End If
                    If Not _CurrentDrawingReferenceActive And _CurrentDrawingReferenceIsUsed Then
                        e.CellStyle.Font = New Font(e.CellStyle.Font, FontStyle.Strikeout)
                    End If
                    If Not _CurrentDrawingReferenceIsUsed Then
                        e.CellStyle.ForeColor = Color.Red
                    End If
                End If
            End If
        End Sub

        Private Sub dGrid_ReferenceArticle_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dGrid_ReferenceArticle.DataError
            If e.Context = DataGridViewDataErrorContexts.Display Then
                e.Cancel = True
            End If
        End Sub

        ''' <summary>
        ''' Double-click is the only path in this code into reference Modify mode, with the edit
        ''' source receiving Copy() of the current row.
        ''' </summary>
        Private Sub dGrid_ReferenceArticle_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dGrid_ReferenceArticle.DoubleClick
            If dBind_Reference.Current Is Nothing Then
                Reset_ModifReference()
            Else
                dBind_ModifReference.DataSource = CType(dBind_Reference.Current, ReferenceArticle).Copy()
                _Reference_Mode = ModeMajObjet.Modify
            End If
            MajBoutons_Reference()
        End Sub

        Private Sub Reset_ModifReference()
            dBind_ModifReference.DataSource = GetType(ReferenceArticle)
            _Reference_Mode = ModeMajObjet.None
            MajBoutons_Reference()
        End Sub

        Private Sub MajBoutons_Reference()
            ' Carry-over for one category needs a current category row.
            If dBind_Categorie.Current Is Nothing Then
                btnReconduireCategorie.Enabled = False
            Else
                btnReconduireCategorie.Enabled = True
            End If
            If dBind_ModifReference.Current Is Nothing Then
                Txt_IDReference.TextEnabled = False
                Txt_LibReference.TextEnabled = False
                cmbTypeSpecial.ListeEnabled = False
                txtCodeExterne.TextEnabled = False
                cmbOffreService.ListeEnabled = False
                txtRefFournisseur.TextEnabled = False
                Btn_EffacerReference.Enabled = False
                Btn_AjouterReference.Enabled = False
                Btn_ModifierReference.Enabled = False
                Btn_SupprimerReference.Enabled = False
                ' With nothing being edited, a new reference can be started only if some category
                ' is loaded.
                Btn_NewReference.Enabled = _Categories IsNot Nothing AndAlso _Categories.Count > 0
            Else
                Dim _CurrentRef As ReferenceArticle = CType(dBind_ModifReference.Current, ReferenceArticle)
                ' Same rules as for categories: the identifier is fixed in Modify mode, and delete
                ' requires Modify mode and a reference that is not in use. The special-type,
                ' external-code, offer and supplier fields unlock together with the label.
                Txt_IDReference.TextEnabled = _Reference_Mode <> ModeMajObjet.Modify
                Txt_LibReference.TextEnabled = True
                cmbTypeSpecial.ListeEnabled = True
                txtCodeExterne.TextEnabled = True
                cmbOffreService.ListeEnabled = True
                txtRefFournisseur.TextEnabled = True
                Btn_EffacerReference.Enabled = True
                Btn_AjouterReference.Enabled = _Reference_Mode = ModeMajObjet.Add
                Btn_ModifierReference.Enabled = _Reference_Mode = ModeMajObjet.Modify
                Btn_SupprimerReference.Enabled = _Reference_Mode = ModeMajObjet.Modify And Not _CurrentRef.EstUtilise
                Btn_NewReference.Enabled = False
            End If
        End Sub

        Private Sub Btn_NewReference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_NewReference.Click
            ' A new reference needs both an organisme and a current category, and takes that
            ' category as its parent.
            If ctlOrg_Organisme.Organisme IsNot Nothing AndAlso dBind_Categorie.Current IsNot Nothing Then
                Dim _new As New ReferenceArticle
                _new.Categorie = CType(dBind_Categorie.Current, CategorieArticle)
                dBind_ModifReference.DataSource = _new
                _Reference_Mode = ModeMajObjet.Add
                MajBoutons_Reference()
            End If
        End Sub

        Private Sub Btn_EffacerReference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_EffacerReference.Click
            ' Discards the reference edit in progress without saving.
            Reset_ModifReference()
        End Sub

    End Class
End Namespace
