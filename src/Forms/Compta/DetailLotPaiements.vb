' Lets the user choose which invoices belong to a payment lot and in what order they appear in it.
' Init binds the lot and raises two suspension flags, so it must be called before the form loads;
' FormLoaded then clears them and loads the categories. Choosing a year or category reloads the
' order templates and the attachable invoices. Adding, removing and reordering move invoices
' between the two bound lists and save each change at once. Most changes end with CompteElements,
' and the OnCompteElements override shows both counts and refreshes the buttons through
' MajAffiche.
Imports GallaTor.Data
Imports GallaTor.Objets
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports GallaTor.UI.Core
Imports GallaTor.UI.Specialized
Imports GallaTor.Winforms
Imports GallaTor.Winforms.Core
Imports GallaTor.Winforms.KryptonToolkit.Forms
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Objets.ModeleCommande
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Commandes
Imports Lordaren.InterServices.Objets

Namespace Forms.Compta
Partial Public NotInheritable Class DetailLotPaiements
    Inherits BaseForm

#Region "Constructeur"


    ''' <summary>
    ''' The service provider goes to the base form, whose Services property is later handed to each
    ''' MajCommande dialog.
    ''' </summary>
    Public Sub New(services As IServiceProvider)
        MyBase.New(services)
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Both suspension flags are set first, so data loading and invoice sorting stay off until
    ''' FormLoaded. If Init were called after the form had loaded, nothing would clear the flags
    ''' again.
    ''' </summary>
    Public Sub Init(lot As LotPaiements)
        _BSuspendDataLoading = True
        _BSuspendOnCompteElement = True
        ArgumentNullException.ThrowIfNull(lot, "lot")
        _Lot = lot
        ' Turned off because RetirerLot takes an invoice out of this list through the binding
        ' source after detaching and saving it. The removal must not count as a deletion.
        _Lot.Factures.DeleteOnListRemove = False
        ' The year selector covers the lot's year and the three before it: a lot of year N offers
        ' N-3 through N, four years in all.
        ctlCampagne.FillAnnees(_Lot.Annee.AnneeNumber - 3, _Lot.Annee.AnneeNumber)
        If _Lot Is Nothing Then
            dBind_Lot.DataSource = GetType(LotPaiements)
        Else
            dBind_Lot.DataSource = _Lot
        End If
        ' Mono drops the DataMember the designer sets before the DataSource; it is given again once the lot is bound.
        dBind_RecusRattachees.DataMember = "Factures"
    End Sub

#End Region '    ===========================================================================================================================

#Region "Form Handlers & Events"


    ''' <summary>
    ''' Data loading is re-enabled before the categories load so that LoadCategoriePrestation does
    ''' not return at once. Sorting is re-enabled only afterwards, so any count refresh that fires
    ''' while the categories fill skips TrierFactures.
    ''' </summary>
    Private Sub DetailLotPaiements_FormLoaded(sender As Object, e As EventArgs) Handles Me.FormLoaded
        CursorSetDefaut()
        _BSuspendDataLoading = False
        LoadCategoriePrestation()
        _BSuspendOnCompteElement = False
    End Sub

#End Region '    ===========================================================================================================================

#Region "Mes variables locales"

    ''' <summary>
    ''' The invoices still in progress that can be attached, for the selected year and category. It
    ''' stays Nothing until both are chosen, and it is the source of dBindFacturesEnCours.
    ''' </summary>
    Private _FacturesRattachables As FactureCollection
    Private _Lot As LotPaiements

    ' Pour empêcher le rechargement des dGrids 
    Private _BSuspendDataLoading As Boolean

    ' Variables d'empéchement du comptage des commandes
    ' sur changement d'affichage dans l'onglet d'affectation des commandes à un lot
    Private _BSuspendOnCompteElement As Boolean

#End Region '    ===========================================================================================================================

#Region "Gestion des clics sur les boutons de commande"

    Private Sub Btn_Fermer_Click(sender As Object, e As EventArgs) Handles Btn_Fermer.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the order editor on the selected order template. CommandeUpdated is attached for the
    ''' dialog's lifetime so that a newly inserted order's invoice can enter the attachable list.
    ''' The handler is removed before the dialog is disposed.
    ''' </summary>
    Private Sub Btn_New_Click(sender As Object, e As EventArgs) Handles Btn_New.Click
        Dim cde As BonCommande = CType(cmbNewCde.SelectedModel, BonCommande)
        If cde Is Nothing Then Return

        Using dlg As New MajCommande(Services)
            AddHandler dlg.CommandeUpdated, AddressOf CommandeUpdated

            dlg.Init(cde)

            dlg.ShowDialog(CType(InitialFormPosition.CenterOnParentForm, InitialFormPosition), Me)
            RemoveHandler dlg.CommandeUpdated, AddressOf CommandeUpdated
        End Using
    End Sub

    Private Sub Btn_AjouterLot_Click(sender As Object, e As EventArgs) Handles Btn_AjouterLot.Click
        AjouterLot()
    End Sub

    Private Sub Btn_RetirerLot_Click(sender As Object, e As EventArgs) Handles Btn_RetirerLot.Click
        RetirerLot()
    End Sub

    ''' <summary>
    ''' Moves the selected attached invoice one place up. The numbers are rewritten before the
    ''' collection is saved so that the stored order matches, and the sort runs afterwards so that
    ''' the list follows the new numbers. MovePrevious keeps the same invoice selected: an invoice
    ''' at position 2 moves to 1 and stays current. MajAffiche enables this button only when the
    ''' position is above 0.
    ''' </summary>
    Private Sub Btn_Up_Click(sender As Object, e As EventArgs) Handles Btn_Up.Click
        Dim pos As Integer = dBind_RecusRattachees.Position

        _Lot.Factures.MoveItem(_Lot.Factures(pos), CollectionItemMovingDirection.Up)

        _Lot.RenumeroterFactures()
        _Lot.Factures.SaveToDatabase()
        _Lot.TrierFactures()

        dBind_Lot.ResetBindings(False)

        dBind_RecusRattachees.MovePrevious()

        CompteElements()
    End Sub

    ''' <summary>
    ''' Mirror of Btn_Up_Click: MajAffiche enables it only when the position is below Count - 1, and
    ''' MoveNext follows the invoice down.
    ''' </summary>
    Private Sub Btn_Down_Click(sender As Object, e As EventArgs) Handles Btn_Down.Click
        Dim pos As Integer = dBind_RecusRattachees.Position

        _Lot.Factures.MoveItem(_Lot.Factures(pos), CollectionItemMovingDirection.Down)

        _Lot.RenumeroterFactures()
        _Lot.Factures.SaveToDatabase()
        _Lot.TrierFactures()

        dBind_Lot.ResetBindings(False)

        dBind_RecusRattachees.MoveNext()

        CompteElements()
    End Sub

    ''' <summary>
    ''' The dialog gets fact.Commande.Copy rather than the bound order. An Update event from it then
    ''' replaces the invoice at its place in the attachable list.
    ''' </summary>
    Private Sub btnViewCommande_Click(sender As Object, e As EventArgs) Handles btnViewCommande.Click
        Dim fact As Facture = CType(dBindFacturesEnCours.Current, Facture)
        If fact Is Nothing Then Exit Sub

        Using dlg As New MajCommande(Services)
            AddHandler dlg.CommandeUpdated, AddressOf CommandeUpdated

            dlg.Init(fact.Commande.Copy)
            dlg.ShowDialog(InitialFormPosition.CenterOnParentForm, Me)

            RemoveHandler dlg.CommandeUpdated, AddressOf CommandeUpdated
        End Using
    End Sub

    ''' <summary>
    ''' Asks for confirmation before deleting the current invoice's order. Data loading is suspended
    ''' while the question is shown and restored whichever answer is given. After a successful
    ''' delete and save, the attachable list is reloaded in full rather than edited in place.
    ''' </summary>
    Private Sub Btn_SupprimerCde_Click(sender As Object, e As EventArgs) Handles Btn_SupprimerCde.Click
        Dim fact As Facture = CType(dBindFacturesEnCours.Current, Facture)
        If fact Is Nothing Then Exit Sub

        Dim cde As Commande = fact.Commande
        If cde Is Nothing Then Exit Sub

        _BSuspendDataLoading = True

        If UserMessage.MessageQuestion(MessageQuestionType.YesNo, "Demande de confirmation",
                                       "Vous êtes sur le point de supprimer la commande <" & cde.LibelleNumeroCommandeComplet & ">." & Environment.NewLine &
                                       "Voulez-vous réellement supprimer cette commande ?") = UserMessageResponse.No Then

            _BSuspendDataLoading = False
            Exit Sub
        End If

        _BSuspendDataLoading = False

        If cde.Delete() Then
            If cde.SaveToDatabase Then LoadFacturesRattachables()
        End If

    End Sub

#End Region '    ===========================================================================================================================

#Region "Gestion des double-cliques sur les dGrids"

    Private Sub dGrid_FacturesEnCours_DoubleClick(sender As Object, e As EventArgs) Handles dGrid_FacturesEnCours.DoubleClick
        AjouterLot()
    End Sub

    Private Sub dGrid_RecusRattachees_DoubleClick(sender As Object, e As EventArgs) Handles dGrid_RecusRattachees.DoubleClick
        RetirerLot()
    End Sub

    ''' <summary>
    ''' Only display-context errors are cancelled, which silences formatting failures in either
    ''' grid. Errors in every other context keep the grid's default handling.
    ''' </summary>
    Private Sub dGrid_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dGrid_FacturesEnCours.DataError, dGrid_RecusRattachees.DataError
        If e.Context = DataGridViewDataErrorContexts.Display Then e.Cancel = True
    End Sub

#End Region '    ===========================================================================================================================

#Region "Mise à jour commande"

    ''' <summary>
    ''' Ignored until an attachable list is loaded and a category is selected, and when the order
    ''' carries no invoice. Insert tries to add the invoice through EssayerAjoutFactureAttente.
    ''' Update swaps in the new invoice object at the same index, and an invoice not in the list is
    ''' left out.
    ''' </summary>
    Private Sub CommandeUpdated(sender As Object, e As CommandeUpdatedEventArgs)
        If _FacturesRattachables Is Nothing Then Return
        If e.CurrentCommande Is Nothing Then Return

        Dim currFact As Facture = e.CurrentCommande.Facture

        If currFact Is Nothing Then Return

        If CType(cmbCategorie.SelectedModel, CategoriePrestation) Is Nothing Then Return

        ' The index is looked up before the branch, but only the Update case uses it.
        Dim index As Integer = _FacturesRattachables.FindObjectIndexByDatabasePrimaryKey(currFact.IdFacture)

        If e.Action = ActionRealiseSurObjet.Insert Then
            EssayerAjoutFactureAttente(currFact)

        ElseIf e.Action = ActionRealiseSurObjet.Update Then
            If index = -1 Then Return

            _FacturesRattachables(index) = e.CurrentCommande.Facture

        End If

        _FacturesRattachables.SelectNone()

        CompteElements()
    End Sub

#End Region '    ===========================================================================================================================

#Region "Mise à jour index"

    ''' <summary>
    ''' View and delete follow the current attachable invoice, and delete stays off once its order
    ''' is validated. Every lot-editing button is off when there is no lot or the lot has a
    ''' validation. With three attached invoices, position 0 enables only Down, position 2 only Up,
    ''' and position 1 both. A single invoice enables neither.
    ''' </summary>
    Private Sub MajAffiche()
        Dim fact As Facture = CType(dBindFacturesEnCours.Current, Facture)
        Dim fct = fact?.Commande
        btnViewCommande.Enabled = fct IsNot Nothing
        Btn_SupprimerCde.Enabled = fct IsNot Nothing AndAlso Not fct.CommandeValidee

        ' Si le y'a rien d'afficher
        If _Lot Is Nothing OrElse _Lot.HasValidation Then
            Btn_AjouterLot.Enabled = False
            Btn_RetirerLot.Enabled = False
            Btn_Up.Enabled = False
            Btn_Down.Enabled = False
            Btn_New.Enabled = False
        Else
            Btn_New.Enabled = cmbNewCde.Count > 0
            Btn_AjouterLot.Enabled = (dBindFacturesEnCours.Current IsNot Nothing)
            Btn_RetirerLot.Enabled = (dBind_RecusRattachees.Current IsNot Nothing)
            If dBind_RecusRattachees.Current Is Nothing Then
                Btn_Up.Enabled = False
                Btn_Down.Enabled = False
            ElseIf dBind_RecusRattachees.Count = 1 Then
                Btn_Up.Enabled = False
                Btn_Down.Enabled = False
            Else
                Btn_Down.Enabled = dBind_RecusRattachees.Position < dBind_RecusRattachees.Count - 1
                Btn_Up.Enabled = dBind_RecusRattachees.Position > 0
            End If
        End If
    End Sub

#End Region '    ===========================================================================================================================

    ' Lors du comptage des commandes sur une modification de l'onglet affichant les commandes
    Protected Overrides Sub OnCompteElements(e As EventArgs)
        ' Sorting is skipped while _BSuspendOnCompteElement is set, which covers the span from
        ' Init to the end of FormLoaded.
        MyBase.OnCompteElements(e)

        If Not _BSuspendOnCompteElement Then _Lot.TrierFactures()

        StatusSetInfo(FormIcons.Information, "Nb commandes rattachables : {0} - Nb commandes rattachées : {1}", dBindFacturesEnCours.Count, dBind_RecusRattachees.Count)

        MajAffiche()

        CursorSetDefaut()
    End Sub

#Region "Gestion des changements de filtres"

#Region "Chargement des données"

    ''' <summary>
    ''' Empties the category combo when the lot lacks a year or an organisme, or when the organisme
    ''' has no categories. Otherwise it loads the organisme's categories ordered by label, wraps the
    ''' ordered sequence back into a collection, and keys each item by IdCategorie.
    ''' </summary>
    Private Sub LoadCategoriePrestation()
        If _BSuspendDataLoading Then Return

        If _Lot Is Nothing OrElse _Lot.Annee Is Nothing OrElse _Lot.Organisme Is Nothing Then
            cmbCategorie.Clear()
            Exit Sub
        End If

        Dim cats As CategoriePrestationCollection = CategoriePrestationCollection.Load(_Lot.Organisme, False)
        If cats Is Nothing OrElse cats.Count <= 0 Then
            cmbCategorie.Clear()
            Exit Sub
        End If

        Dim itms = (From ct In cats
                    Select ct
                    Order By ct.LibelleCategorie)
        ' http://stackoverflow.com/questions/6025158/linq-method-for-iorderedenumerable-to-collectionbase-object

        Dim liste As New StringComboItemCollection
        For Each cat As CategoriePrestation In CategoriePrestationCollection.NewInstance(itms)
            liste.Add(cat.IdCategorie, cat.LibelleCategorie, cat)
        Next
        cmbCategorie.Initialize(liste)
    End Sub

    ''' <summary>
    ''' The template combo is cleared first, so a missing year or category leaves it empty.
    ''' Templates are keyed by IdPrestation, and MajAffiche runs afterwards because Btn_New depends
    ''' on how many entries the combo holds.
    ''' </summary>
    Private Sub LoadBons(an As Annee, cat As CategoriePrestation)
        If _BSuspendDataLoading Then Return

        cmbNewCde.Clear()
        If an Is Nothing Or cat Is Nothing Then Return

        Dim lstbons As BonCommandeCollection = CatalogueBonCommande.NewInstance().GetBons(cat, an)

        Dim liste As New IntegerComboItemCollection
        For Each bon As BonCommande In lstbons
            liste.Add(bon.IdPrestation, bon.LibellePrestation, bon)
        Next
        cmbNewCde.Initialize(liste)

        MajAffiche()
    End Sub

    ''' <summary>
    ''' Needs both a campaign year and a selected category, and does nothing otherwise. It resets
    ''' pending actions and reloads the order templates before fetching the invoices in progress,
    ''' passing HandleBaseFormEvents to the loader as its event callback.
    ''' </summary>
    Private Sub LoadFacturesRattachables()

        If _BSuspendDataLoading Then Return

        ' ReSharper disable once PossibleInvalidOperationException
        If ctlCampagne.Annee Is Nothing Then Exit Sub

        Dim cat As CategoriePrestation = CType(cmbCategorie.SelectedModel, CategoriePrestation)
        If cat Is Nothing Then Exit Sub

        CursorSetHourglass()

        ResetActions()
        LoadBons(ctlCampagne.Annee.ToOldAnnee(), cat)

        If ctlCampagne.Annee Is Nothing Or cat Is Nothing Then
            _FacturesRattachables = Nothing
        Else
            _FacturesRattachables = FactureCollection.LoadEncoursForLotPaiements(ctlCampagne.Annee.ToOldAnnee(), cat,
                                                                          AddressOf HandleBaseFormEvents)
            ' AjouterLot takes the current invoice out of this list through RemoveCurrent after
            ' attaching it to the lot, so the removal must not count as a deletion.
            _FacturesRattachables.DeleteOnListRemove = False
        End If

        If _FacturesRattachables Is Nothing Then
            ' Binding to the type keeps the grid's columns when no list is loaded.
            dBindFacturesEnCours.DataSource = GetType(Facture)
        Else
            dBindFacturesEnCours.DataSource = _FacturesRattachables
        End If
        dBindFacturesEnCours.ResetBindings(False)

        CompteElements()

        CursorSetDefaut()
    End Sub

#End Region '    =======================================================================================================================

    ''' <summary>
    ''' Only an editable lot accepts invoices. The invoice gets number Count + 1, so it is appended:
    ''' a lot holding 4 invoices gives it 5. If attaching or saving fails, both lists stay
    ''' untouched. The invoice is reloaded before joining the lot so the lot holds its stored state,
    ''' and then it leaves the attachable list.
    ''' </summary>
    Private Sub AjouterLot()
        If _Lot IsNot Nothing AndAlso Not _Lot.HasValidation Then

            Dim fact As Facture = CType(dBindFacturesEnCours.Current, Facture)
            If fact Is Nothing Then Exit Sub

            ' Mise à jour de la facture pour la rattacher au lot
            If Not fact.RattacherLotPaiements(_Lot, CType(_Lot.Factures.Count + 1, Int16)) Then Exit Sub
            If Not fact.SaveToDatabase Then Exit Sub

            ' Ajout dsans la liste du lot
            fact.Reload()
            _Lot.Factures.Add(fact)

            ' Suppression de la liste des factures rattachables
            _Lot.TrierFactures()
            dBindFacturesEnCours.RemoveCurrent()
            dBind_Lot.ResetBindings(False)
            CompteElements()
        End If
    End Sub

    ''' <summary>
    ''' Only a receipt whose category and organisme match the selected category is added. The insert
    ''' index counts the leading invoices whose NumTiers sorts ordinally at or before the new one.
    ''' With tiers A, B, D and a new C, TakeWhile counts 2 and C lands before D. An equal tiers goes
    ''' after the existing ones. The list keeps its order only if it was already sorted this way.
    ''' </summary>
    Private Sub EssayerAjoutFactureAttente(fact As Facture)
        If fact Is Nothing Then Exit Sub
        Dim catSel As CategoriePrestation = CType(cmbCategorie.SelectedModel, CategoriePrestation)
        If catSel Is Nothing Then Exit Sub

        ' Ajout de la facture à la liste des commandes rattachables si la categorie de prestation correspond
        If fact.CodeCategoriePrestation = catSel.IdCategorie And fact.CodeOrganisme = catSel.CodeOrganisme And fact.EstRecu Then
            ' Inserted in place, by tiers, so the grid bound to this list shows it.
            _FacturesRattachables.Insert(_FacturesRattachables.TakeWhile(Function(f) String.CompareOrdinal(f.NumTiers, fact.NumTiers) <= 0).Count, fact)
        End If
    End Sub

    ''' <summary>
    ''' Only an editable lot releases invoices. The invoice is detached and saved, and only if both
    ''' steps succeed is it dropped from the attached list. It is then reloaded and offered back to
    ''' the attachable list when it matches the selected category. The remaining invoices are
    ''' renumbered and sorted, and both bindings are reset.
    ''' </summary>
    Private Sub RetirerLot()
        If _Lot IsNot Nothing AndAlso Not _Lot.HasValidation Then
            Dim fact As Facture = CType(dBind_RecusRattachees.Current, Facture)
            If fact Is Nothing Then Exit Sub

            ' Mise à jour de la facture pour la détacher du lot
            If Not fact.OterRattachementLotPaiements() Then Exit Sub
            If Not fact.SaveToDatabase Then Exit Sub
            dBind_RecusRattachees.RemoveCurrent()

            fact.Reload()

            ' Ajout à la liste des factures rattachables si la facture répond au besoin
            EssayerAjoutFactureAttente(fact)

            _Lot.RenumeroterFactures()
            _Lot.TrierFactures()

            dBindFacturesEnCours.ResetBindings(False)
            dBind_Lot.ResetBindings(False)

            CompteElements()
        End If
    End Sub

#End Region '    ===========================================================================================================================

    ''' <summary>
    ''' Shows the search status message when the base form starts a query action.
    ''' </summary>
    Protected Overrides Sub BeginExecQueryAction(e As BeginExecQueryEventArgs)
        MyBase.BeginExecQueryAction(e)
        StatusSetInfo(FormIcons.Loupe, "Recherche des commandes rattachables ...")
    End Sub

    ''' <summary>
    ''' Shows the loading status message when the base form starts a data load action.
    ''' </summary>
    Protected Overrides Sub BeginLoadDataAction(e As BeginLoadDataEventArgs)
        MyBase.BeginLoadDataAction(e)
        StatusSetInfo(FormIcons.Import, "Chargement des commandes rattachables ...")
    End Sub


#Region "Gestion des changements de filtres"

    ''' <summary>
    ''' A year change reloads the templates and the attachable invoices, unless data loading is
    ''' suspended.
    ''' </summary>
    Private Sub ctlCampagne_AnneeChanged(sender As Object, e As EventArgs) Handles ctlCampagne.AnneeChanged
        LoadFacturesRattachables()
    End Sub

    ''' <summary>
    ''' A category change triggers the same reload as a year change.
    ''' </summary>
    Private Sub cmbCategorie_ValueChanged(sender As Object, e As EventArgs) Handles cmbCategorie.ValueChanged
        LoadFacturesRattachables()
    End Sub

    ''' <summary>
    ''' A change of the current item in either grid refreshes the button states.
    ''' </summary>
    Private Sub dBind_RecusRattachees_CurrentChanged(sender As Object, e As EventArgs) Handles dBind_RecusRattachees.CurrentChanged
        MajAffiche()
    End Sub

    Private Sub dBindCommandesEnCours_CurrentChanged(sender As Object, e As EventArgs) Handles dBindFacturesEnCours.CurrentChanged
        MajAffiche()
    End Sub


#End Region '    ===========================================================================================================================

End Class
End Namespace
