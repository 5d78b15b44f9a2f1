' Shows the active orders for one year and category, and lets the user create, delete,
' batch-print, group into a lot and list them. Init stores a year-to-category dictionary and fills
' the year selector. FormLoaded, and each later year change, runs LoadBons and then LoadCommandes.
' LoadBons sets the organisme from the year's category, which LoadCommandes needs before it
' queries. _Commandes is bound through dBindCommandes and shared by every button handler. Most
' actions end by reloading through LoadCommandes, and CompteElements drives OnCompteElements to
' refresh the status counts and which buttons are enabled.
Imports GallaTor.Data
Imports GallaTor.Objets.Core
Imports GallaTor.UI
Imports GallaTor.UI.Core
Imports GallaTor.Legacy.SqlServer
Imports GallaTor.Winforms.KryptonToolkit
Imports Microsoft.Extensions.DependencyInjection
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Objets.ModeleCommande
Imports Lordaren.Facturation.Editions.Etats
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Editions
Imports GallaTor.Objets.References
Imports GallaTor.Legacy.Core

Namespace Forms.Commandes
Partial Public NotInheritable Class CommandesActives
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

#Region "Directives de compilation conditionnelle"


#End Region

#Region "Constantes"


#End Region

#Region "Attributs"
    ''' <summary>
    ''' Orders bound to the grid. Nothing until the first load or when no year is selected;
    ''' LoadCommandes replaces it with a new collection on each load.
    ''' </summary>
    Private _Commandes As CommandeCollection
    ''' <summary>
    ''' Order forms offered in the new-order combo for the current category and year; empty when
    ''' either is missing.
    ''' </summary>
    Private _ListeBons As BonCommandeCollection
    ''' <summary>
    ''' Category per year, looked up with the ToOldAnnee form of the selected year; it also supplies
    ''' the years shown by ctlAnnee.
    ''' </summary>
    Private _Categories As CommandeActivesInitDictionary
    ''' <summary>
    ''' While True, LoadBons and LoadCommandes return without doing anything. Init(cat) sets it and
    ''' FormLoaded clears it, so no query runs before the form has loaded.
    ''' </summary>
    Private _BSuspendDataLoading As Boolean
#End Region

#Region "Constructeurs"
    Public Sub New(services As IServiceProvider)
        MyBase.New(services)

        Me.InitializeComponent()
    End Sub

#End Region

#Region "Destructeur"


#End Region

#Region "Propriétés"


#End Region

#Region "Méthodes publiques"
    ''' <summary>
    ''' The flag is raised before the null check, so it stays True even if cat is Nothing and the
    ''' call throws.
    ''' </summary>
    Public Sub Init(ByVal cat As Objets.CategoriePrestation)
        _BSuspendDataLoading = True

        ArgumentNullException.ThrowIfNull(cat, NameOf(cat))

        Dim dictio As New CommandeActivesInitDictionary

        ' Every year returned by Annee.GetAnnees from 2000 up to next year maps to the same
        ' category. For example, in 2024 the selector offers 2000 through the 2025 limit, all with
        ' cat.
        For Each anneeItem As Annee In Annee.GetAnnees(2000, Date.Now.Year + 1)
            dictio.Add(anneeItem, cat)
        Next

        Me.InitializeValues(dictio)
    End Sub

    ''' <summary>
    ''' Unlike the other overload, this one leaves _BSuspendDataLoading untouched, so loads are not
    ''' held back by it.
    ''' </summary>
    Public Sub Init(ByVal [params] As CommandeActivesInitDictionary)
        ArgumentNullException.ThrowIfNull([params], NameOf([params]))

        Me.InitializeValues([params])
    End Sub

#End Region

#Region "Méthodes privées"

    ''' <summary>
    ''' Bons load before commandes because LoadBons assigns ctlOrganisme.Organisme, and
    ''' LoadCommandes does nothing while that is Nothing.
    ''' </summary>
    Private Sub For_FormLoaded(sender As Object, e As EventArgs) Handles MyBase.FormLoaded
        MyBase.Cursor = Cursors.Default
        _BSuspendDataLoading = False
        LoadBons()
        LoadCommandes()
    End Sub

    ''' <summary>
    ''' Re-queries with the current checkbox and department filters; the order-form list is not
    ''' reloaded.
    ''' </summary>
    Private Sub btnFiltrer_Click(sender As Object, e As EventArgs) Handles btnFiltrer.Click
        LoadCommandes()
    End Sub

    Private Sub Btn_Fermer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Fermer.Click
        MyBase.Close()
    End Sub

    ''' <summary>
    ''' Creates an order from the form chosen in the combo. The handler is detached before the
    ''' dialog is disposed, so the form keeps no reference to the closed dialog.
    ''' </summary>
    Private Sub Btn_New_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_New.Click
        Dim Bc As BonCommande

        Bc = CType(dBindNewCde.Current, BonCommande)
        If Bc IsNot Nothing Then
            Using frm As New MajCommande(Me.Services)
                AddHandler frm.CommandeUpdated, AddressOf CommandeUpdated
                frm.Init(Bc)
                frm.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.CenterScreen, Me)
                RemoveHandler frm.CommandeUpdated, AddressOf CommandeUpdated
            End Using
        End If
    End Sub

    ''' <summary>
    ''' The dialog proceeds on any answer except No. Its count is NombreTotalSelectionne, which can
    ''' include validated orders that the loop will skip.
    ''' </summary>
    Private Sub Btn_SupprimerCde_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_SupprimerCde.Click
        Dim i As Integer, j As Integer

        If _Commandes IsNot Nothing AndAlso GallaTor.UI.Core.UserMessage.MessageQuestion(GallaTor.UI.Core.MessageQuestionType.WarningNo, "Demande de confirmation", _
         "Vous êtes sur le point de supprimer les {0} commandes sélectionnées." & Environment.NewLine & "Voulez-vous réellement supprimer ces commandes ?", _
         _Commandes.NombreTotalSelectionne) <> UserMessageResponse.No Then

            Me.CursorSetHourglass()
            i = 0
            j = 0

            Me.StatusSetInfo(FormIcons.Processing, "Début du traitement ...")
            ' The bar's maximum is the starting count. Each pass either removes an order or
            ' advances i, so j ends at that count. For example, with 5 orders and only the 2nd
            ' deletable: i goes 0→1, stays 1 after RemoveAt, then 1→2→3→4, and j reaches 5.
            Me.ProgressBarInitialize(_Commandes.Count)

            dBindCommandes.MoveFirst()
            ' i only advances when the current order is kept (or its deletion failed), because
            ' RemoveAt shifts the next order into slot i. j counts passes separately so the progress bar still moves when i
            ' stays put.
            While i < _Commandes.Count
                j = j + 1

                Me.StatusSetInfo(FormIcons.Processing, "Traitement de la commande {0} ...", _Commandes(i).LibelleNumeroCommandeComplet)
                Me.ProgressBarSetValue(j)

                ' An order is deleted only if it is selected and not validated. If SaveToDatabase
                ' returns False, the order stays in the list and the loop moves past it.
                If _Commandes(i).Selected And Not _Commandes(i).CommandeValidee Then
                    _Commandes(i).Delete()
                    If _Commandes(i).SaveToDatabase Then
                        _Commandes.RemoveAt(i)
                    Else
                        i = i + 1
                    End If
                Else
                    i = i + 1
                End If
            End While
            Me.ProgressBarReset()

            Me.StatusSetInfo(FormIcons.Import, "Rechargement des commandes/prestations en cours ...")
            ' Reloads from the database, so the grid shows only what actually persisted.
            LoadCommandes()

            Me.StatusClearInfo()
            Me.CursorSetDefaut()
        End If
    End Sub

    ''' <summary>
    ''' Selected orders are batched by mail-merge model. A batch is printed, disconnected and reset
    ''' whenever the next eligible order's model UniqueId differs. Models A, B, A therefore give
    ''' three print runs. Ineligible orders are deselected.
    ''' </summary>
    Private Sub Btn_EditComFabr_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_EditComFabr.Click
        Dim pub As PublipostageBonCommande = Nothing, pubTmp As PublipostageBonCommande


        If ctlAnnee.Annee IsNot Nothing AndAlso ctlOrganisme.Organisme IsNot Nothing AndAlso _Commandes IsNot Nothing Then
            GallaTor.UI.Core.UserMessage.MessageInformation("ATTENTION", "Seuls les bons de commande fabricant non encore imprimées seront édités.")

            For Each Cmd As Commande In _Commandes.SelectedItems
                pubTmp = TryCast(Cmd.ModeleBonCommande, PublipostageBonCommande)
                If Cmd.CanEditBonCommandeFabricant And pubTmp IsNot Nothing Then
                    If pub Is Nothing OrElse pub.UniqueId <> pubTmp.UniqueId Then
                        If pub IsNot Nothing Then
                            pub.Print()
                            Me.DisconnectBaseFormEvents(pub.Publipostage)
                            pub.ResetPublipostage()
                        End If
                        pub = pubTmp
                        pub.LoadPublipostageBonFabricant(Cmd)

                        ' If loading produces no Publipostage, the handler returns at once.
                        ' Earlier batches have already printed, and LoadCommandes is not called.
                        If pub.Publipostage Is Nothing Then
                            Exit Sub
                        Else
                            Me.ConnectBaseFormEvents(pub.Publipostage)
                        End If
                    End If

                    pub.AjouterElement(Cmd)
                Else
                    Cmd.Selected = False
                End If
            Next

            ' Flushes the last open batch, which the loop never prints itself.
            If pub IsNot Nothing AndAlso pub.Publipostage IsNot Nothing Then
                pub.Print()
                Me.DisconnectBaseFormEvents(pub.Publipostage)
                pub.ResetPublipostage()
            End If

            LoadCommandes()
        End If
    End Sub

    ''' <summary>
    ''' Same batching as the manufacturer forms, but each batch holds invoices. Orders without a
    ''' Facture are passed over and stay selected; those with an invoice that cannot print a receipt
    ''' are deselected.
    ''' </summary>
    Private Sub Btn_EditAllRecu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_EditAllRecu.Click
        Dim pub As PublipostageBonCommande = Nothing, pubTmp As PublipostageBonCommande

        If ctlAnnee.Annee IsNot Nothing AndAlso ctlOrganisme.Organisme IsNot Nothing AndAlso _Commandes IsNot Nothing Then
            GallaTor.UI.Core.UserMessage.MessageInformation("ATTENTION", "Seuls les reçus des commandes payées et non encore imprimées seront édités.")

            For Each Cmd As Commande In _Commandes.SelectedItems
                pubTmp = TryCast(Cmd.ModeleBonCommande, PublipostageBonCommande)

                If Cmd.Facture IsNot Nothing Then
                    If Cmd.CanEditRecu And pubTmp IsNot Nothing Then
                        If pub Is Nothing OrElse pub.UniqueId <> pubTmp.UniqueId Then
                            If pub IsNot Nothing Then
                                pub.Print()
                                Me.DisconnectBaseFormEvents(pub.Publipostage)
                                pub.ResetPublipostage()
                            End If

                            pub = pubTmp
                            pub.LoadPublipostageRecu(Cmd.Facture)

                            If pub.Publipostage Is Nothing Then
                                Exit Sub
                            Else
                                Me.ConnectBaseFormEvents(pub.Publipostage)
                            End If
                        End If

                        pub.AjouterElement(Cmd.Facture)
                    Else
                        Cmd.Selected = False
                    End If
                End If
            Next

            If pub IsNot Nothing AndAlso pub.Publipostage IsNot Nothing Then
                pub.Print()
                Me.DisconnectBaseFormEvents(pub.Publipostage)
                pub.ResetPublipostage()
            End If

            LoadCommandes()
        End If
    End Sub

    ''' <summary>
    ''' Guards on _Categories rather than _Commandes. The selected orders are copied into a separate
    ''' collection handed to the lot dialog, and the list is reloaded afterwards.
    ''' </summary>
    Private Sub Btn_CreerLot_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_CreerLot.Click
        Dim l As CommandeCollection

        If ctlAnnee.Annee IsNot Nothing AndAlso ctlOrganisme.Organisme IsNot Nothing AndAlso _Categories IsNot Nothing Then
            l = CommandeCollection.NewInstance

            For Each cmd As Commande In _Commandes.SelectedItems
                l.Add(cmd)
            Next

            Using f As New Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Commandes.CreerLotCde(Me.Services)
                ' The lot gets the category mapped to the selected year, read with the same
                ' ToOldAnnee key used when loading.
                f.Init(ctlOrganisme.Organisme, _Categories(ctlAnnee.Annee.ToOldAnnee), ctlAnnee.Annee.ToOldAnnee, l)
                f.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.CenterScreen, Me)
            End Using

            LoadCommandes()
        End If
    End Sub

    ''' <summary>
    ''' Prints every loaded order, not just the selected ones, sorted by RefTiers. The list is not
    ''' reloaded afterwards.
    ''' </summary>
    Private Sub Btn_PrintListe_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_PrintListe.Click
        Dim lot As LotCde

        If ctlAnnee.Annee IsNot Nothing AndAlso ctlOrganisme.Organisme IsNot Nothing AndAlso _Categories IsNot Nothing Then
            lot = New LotCde

            For Each cmd As Commande In _Commandes
                ' Each order is re-read and its totals recomputed, so the printout reflects the
                ' database rather than the grid's copy.
                cmd.Reload()
                cmd.RecalculTotaux()
                lot.Commandes.Add(cmd)
            Next

            lot.CategorieLot = _Categories(ctlAnnee.Annee.ToOldAnnee)
            lot.Annee = ctlAnnee.Annee.ToOldAnnee
            lot.Organisme = ctlOrganisme.Organisme

            Using frm As New Editions.PrintEtatLotCommandes(Me.Services)
                frm.Init(lot, "Facturation - Commandes - Impression des commandes en cours", TriListe.RefTiers)
                frm.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.CenterScreen, Me)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Edits a copy, so the grid's object changes only when CommandeUpdated reloads it.
    ''' </summary>
    Private Sub dGrid_Commandes_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles dGrid_Commandes.DoubleClick
        Dim Cmd As Commande

        Cmd = CType(dBindCommandes.Current, Commande)
        If Cmd IsNot Nothing Then
            Using frm As New MajCommande(Me.Services)
                AddHandler frm.CommandeUpdated, AddressOf CommandeUpdated
                frm.Init(Cmd.Copy)
                frm.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.CenterScreen, Me)
                RemoveHandler frm.CommandeUpdated, AddressOf CommandeUpdated
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Commits a checkbox click immediately instead of when the cell loses focus. This keeps the
    ''' selection count and button states current on every click.
    ''' </summary>
    Private Sub dGrid_Commandes_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dGrid_Commandes.CurrentCellDirtyStateChanged
        If TypeOf (DirectCast(sender, System.Windows.Forms.DataGridView).CurrentCell) Is System.Windows.Forms.DataGridViewCheckBoxCell Then
            dGrid_Commandes.CommitEdit(DataGridViewDataErrorContexts.Commit)
            MyBase.CompteElements()
            dBindCommandes.ResetCurrentItem()
        End If
    End Sub

    ''' <summary>
    ''' Only errors raised while displaying values are cancelled; other contexts keep the grid's
    ''' default handling.
    ''' </summary>
    Private Sub dGrid_Commandes_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dGrid_Commandes.DataError
        If e.Context = System.Windows.Forms.DataGridViewDataErrorContexts.Display Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Greys out cells that do not apply to the row's order: the receipt date unless TypeFacture is
    ''' "R", the manufacturer form date without a CodeFabricant, and the carnets, feuillets and
    ''' R97OC columns when the order cannot have them.
    ''' </summary>
    Private Sub dGrid_Commandes_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles dGrid_Commandes.CellFormatting
        Dim cmdGrid As Commande
        Dim cellStyle As DataGridViewCellStyle

        If Not (e.ColumnIndex < 0 Or e.RowIndex < 0) Then
            cmdGrid = CType(dGrid_Commandes.Rows(e.RowIndex).DataBoundItem, Commande)
            If cmdGrid IsNot Nothing Then
                ' The grey style starts as a copy of the cell's own style, so ApplyStyle changes
                ' only colours and alignment.
                cellStyle = New DataGridViewCellStyle(e.CellStyle) With {.BackColor = Color.FromArgb(200, 200, 200), _
                   .SelectionBackColor = Color.FromArgb(200, 200, 200), _
                   .ForeColor = Color.Black, _
                   .SelectionForeColor = Color.Black, _
                   .Alignment = DataGridViewContentAlignment.MiddleCenter}
                Select Case dGrid_Commandes.Columns(e.ColumnIndex).Name
                    Case "Col_DateEditionRecu"
                        If cmdGrid.TypeFacture <> "R" Then
                            e.CellStyle.ApplyStyle(cellStyle)
                        End If
                    Case "Col_DateEditBcFabricant"
                        If String.IsNullOrEmpty(cmdGrid.CodeFabricant) Then
                            e.CellStyle.ApplyStyle(cellStyle)
                        End If
                    Case "Col_NbCarnets"
                        If Not cmdGrid.CanHaveCarnets Then
                            e.CellStyle.ApplyStyle(cellStyle)
                        End If
                    Case "Col_NbFeuillets"
                        If Not cmdGrid.CanHaveFeuillets Then
                            e.CellStyle.ApplyStyle(cellStyle)
                        End If
                    Case "Col_LibelleAvecBouclesR97OC"
                        If Not cmdGrid.CanHaveBouclesR97OC Then
                            e.CellStyle.ApplyStyle(cellStyle)
                        End If
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' The order is matched by ObjectId. An Add appends a reloaded copy; an Update reloads the
    ''' matching list entry in place. The selection is then cleared and counts refreshed.
    ''' </summary>
    Private Sub CommandeUpdated(ByVal sender As Object, ByVal e As CommandeUpdatedEventArgs)
        Dim index As Integer

        If _Commandes IsNot Nothing AndAlso e.CurrentCommande IsNot Nothing Then
            index = _Commandes.FindObjectIndexByGuid(e.CurrentCommande.ObjectId)

            Select Case e.Action
                Case ActionRealiseSurObjet.Add
                    Dim cmd As Commande = e.CurrentCommande.Copy  'Le Copy() prévient les problèmes de référence
                    cmd.Reload()    'La commande au moment de l'enregistrement n'a plus de relation confortable avec ses prestations, il faut la recharger
                    _Commandes.Add(cmd)
                Case ActionRealiseSurObjet.Update
                    ' An update for an order not in the list is ignored, and selection and counts
                    ' are left as they were.
                    If index = -1 Then Exit Sub
                    _Commandes(index).Reload()
            End Select

            _Commandes.SelectNone()
            MyBase.CompteElements()
        End If
    End Sub

    ''' <summary>
    ''' Selection changes go through the collection, then CompteElements refreshes the counters and
    ''' buttons.
    ''' </summary>
    Private Sub MultiSel_Liste_SelectAll(ByVal sender As Object, ByVal e As EventArgs) Handles MultiSel_Liste.SelectAll
        _Commandes.SelectAll()
        MyBase.CompteElements()
    End Sub

    Private Sub MultiSel_Liste_SelectNone(ByVal sender As Object, ByVal e As EventArgs) Handles MultiSel_Liste.SelectNone
        _Commandes.SelectNone()
        MyBase.CompteElements()
    End Sub

    ''' <summary>
    ''' The dictionary keys become the selectable years. The dictionary is then kept for category
    ''' lookups by LoadBons, LoadCommandes and the lot actions.
    ''' </summary>
    Private Sub InitializeValues(ByVal [params] As CommandeActivesInitDictionary)
        ArgumentNullException.ThrowIfNull([params], NameOf([params]))

        ctlAnnee.FillAnnees(AnneeCollectionExtensions.ToRenewedAnneeCollection(AnneeCollection.NewInstance([params].Keys)))
        _Categories = [params]
    End Sub

    ''' <summary>
    ''' Delete, receipt and manufacturer-form buttons follow the collection's checks on the current
    ''' selection. Creating a lot needs at least one selected order, and printing the list needs at
    ''' least one order. The default cursor is restored here, after any load or action.
    ''' </summary>
    Protected Overrides Sub OnCompteElements(e As EventArgs)
        MyBase.OnCompteElements(e)
        If dBindCommandes.Count = 0 Then
            Me.StatusSetInfo(FormIcons.Information, "Nb commandes : {0} - Nb commandes sélectionnées : {1}", 0, 0)
        Else
            Me.StatusSetInfo(FormIcons.Information, "Nb commandes : {0} - Nb commandes sélectionnées : {1}", dBindCommandes.Count, _Commandes.NombreTotalSelectionne)
        End If

        MultiSel_Liste.LinkedElementsCount = dBindCommandes.Count

        If _Commandes Is Nothing Then
            Btn_SupprimerCde.Enabled = False
            Btn_EditAllRecu.Enabled = False
            Btn_EditComFabr.Enabled = False
            Btn_CreerLot.Enabled = False
            Btn_PrintListe.Enabled = False
        Else
            Btn_SupprimerCde.Enabled = _Commandes.SelectedItemsCanBeDeleted
            Btn_EditAllRecu.Enabled = _Commandes.SelectedItemsCanEditRecu
            Btn_EditComFabr.Enabled = _Commandes.SelectedItemsCanEditBonCommandeFabricant
            Btn_CreerLot.Enabled = _Commandes.NombreTotalSelectionne > 0
            Btn_PrintListe.Enabled = _Commandes.Count > 0
        End If

        MyBase.CursorSetDefaut()
    End Sub

    ''' <summary>
    ''' Looks up the selected year's category. A missing category clears the category fields,
    ''' organisme and departments and binds an empty form list. The new-order combo and button are
    ''' enabled only when forms exist.
    ''' </summary>
    Private Sub LoadBons()
        Dim cat As CategoriePrestation
        Dim bc As CatalogueBonCommande

        If Not _BSuspendDataLoading Then
            ' If() evaluates only the chosen branch, so the dictionary is read only when both the
            ' year and the dictionary are present.
            cat = If(ctlAnnee.Annee IsNot Nothing And _Categories IsNot Nothing,
                _Categories(ctlAnnee.Annee.ToOldAnnee()),
                Nothing)

            If cat Is Nothing Then
                Txt_IdCategorie.Text = String.Empty
                Txt_LibCategorie.Text = String.Empty

                ctlOrganisme.Organisme = Nothing
                cmbDepartement.Clear()
            Else
                Txt_IdCategorie.Text = cat.IdCategorie
                Txt_LibCategorie.Text = cat.LibelleCategorie

                ctlOrganisme.Organisme = cat.Organisme
                cmbDepartement.InitializeFromOrganisme(cat.Organisme)
            End If

            bc = CatalogueBonCommande.NewInstance

            ' GetBons runs only when both the category and the year exist; otherwise an empty
            ' collection is bound.
            _ListeBons = If(cat Is Nothing Or ctlAnnee.Annee Is Nothing, BonCommandeCollection.NewInstance,
                bc.GetBons(cat, ctlAnnee.Annee.ToOldAnnee))

            dBindNewCde.DataSource = _ListeBons
            Combo_NewCde.Enabled = dBindNewCde.Count > 0
            Btn_New.Enabled = dBindNewCde.Count > 0
        End If
    End Sub

    ''' <summary>
    ''' Does nothing until the organisme and categories are known. With no year selected, the grid
    ''' is bound to the Commande type, which keeps its columns with no rows.
    ''' </summary>
    Private Sub LoadCommandes()
        If Not _BSuspendDataLoading AndAlso ctlOrganisme.Organisme IsNot Nothing AndAlso _Categories IsNot Nothing Then
            If ctlAnnee.Annee Is Nothing Then
                _Commandes = Nothing
            Else
                ' Clears the base form's action state before the query. The load passes
                ' HandleBaseFormEvents as its callback, and the overrides below set status text
                ' for the query and load phases.
                MyBase.ResetActions()

                'Chargement des données en base
                Dim ListeCmd As CommandeCollection = CommandeCollection.LoadEncoursForLotCde(ctlOrganisme.Organisme, ctlAnnee.Annee.ToOldAnnee, _
                    _Categories(ctlAnnee.Annee.ToOldAnnee), ckFacture.Checked, ckRecu.Checked, ckPrelevement.Checked, True, ckOctagri.Checked, cmbDepartement.Departement, True, AddressOf HandleBaseFormEvents)

                ' The query result is copied into a fresh collection with nothing selected.
                ' DeleteOnListRemove is set to False; the deletion loop calls Delete and
                ' SaveToDatabase itself before RemoveAt.
                _Commandes = CommandeCollection.NewInstance
                _Commandes.Fill(True, False, ListeCmd)
                _Commandes.DeleteOnListRemove = False
                _Commandes.SelectNone()
            End If
            If _Commandes Is Nothing Then
                dBindCommandes.DataSource = GetType(Commande)
            Else
                dBindCommandes.DataSource = _Commandes
            End If
            ' False refreshes the bound values without rebuilding the column schema.
            dBindCommandes.ResetBindings(False)

            MyBase.CompteElements()
        End If
    End Sub

    ''' <summary>
    ''' Shows the search message once the base form has handled the query start.
    ''' </summary>
    Protected Overrides Sub BeginExecQueryAction(e As BeginExecQueryEventArgs)
        MyBase.BeginExecQueryAction(e)
        Me.StatusSetInfo(FormIcons.Loupe, "Recherche des commandes ...")
    End Sub

    ''' <summary>
    ''' Shows the loading message once the base form has handled the load start.
    ''' </summary>
    Protected Overrides Sub BeginLoadDataAction(e As BeginLoadDataEventArgs)
        MyBase.BeginLoadDataAction(e)
        Me.StatusSetInfo(FormIcons.Import, "Chargement des commandes ...")
    End Sub

    ''' <summary>
    ''' A new year can map to a different category and organisme, so the order forms are reloaded
    ''' before the orders.
    ''' </summary>
    Private Sub CtlAnnee_AnneeChanged(sender As Object, e As EventArgs) Handles ctlAnnee.AnneeChanged
        LoadBons()
        LoadCommandes()
    End Sub

#End Region

#Region "Méthodes partagées"


#End Region

End Class
End Namespace
