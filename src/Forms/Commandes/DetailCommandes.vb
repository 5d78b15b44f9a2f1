' Shows the orders of one order batch in a grid, lets the user tick some of them, and prints
' either manufacturer order forms or receipts for the ticked orders by mail merge. Init must run
' before the form loads: it builds _Commandes, sorted by IdentifiantTiers, and binds it, and Load
' then clears the selection, forces related data to load and rebinds. Every selection change ends
' in CompteElements, whose OnCompteElements override refreshes the status text and the two print
' buttons. Double-clicking a row edits a copy of the order, and the CommandeUpdated event writes
' the result back into _Commandes.
Namespace Forms.Commandes
    Public NotInheritable Class DetailCommandes
        Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

#Region " Membres "
        ''' <summary>
        ''' Sorted collection of the batch's orders. It stays Nothing until Init runs, which is why
        ''' the print handlers and the counter check it first.
        ''' </summary>
        Private _Commandes As Lordaren.Facturation.Objets.CommandeCollection

        Public Sub New(services As IServiceProvider)
            MyBase.New(services)
            InitializeComponent()
        End Sub

#End Region

#Region " Méthodes "
        ''' <summary>
        ''' The banner strings already set on the form serve as format patterns, and the batch label
        ''' is their argument. The orders are then copied into a new collection ordered by
        ''' IdentifiantTiers and bound to the grid.
        ''' </summary>
        Public Overloads Sub Init(lot As Lordaren.Facturation.Objets.LotCde)
            ArgumentNullException.ThrowIfNull(lot)

            BanniereTitre = BanniereTitre.ToFormatInvariant("au lot de commandes n°" & lot.LibelleNumeroLotComplet)
            BanniereTexte = BanniereTexte.ToFormatInvariant("au lot de commandes n°" & lot.LibelleNumeroLotComplet)

            Dim commandesDelegue = From com In lot.Commandes Select com Order By com.IdentifiantTiers
            _Commandes = Objets.CommandeCollection.NewInstance(commandesDelegue)
            dBindCommandes.DataSource = _Commandes
        End Sub

#End Region

#Region " Gestionnaire d'événements du formulaire "
        ''' <summary>
        ''' Relies on Init having run first, because _Commandes is used here without a null check.
        ''' </summary>
        Private Sub For_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            _Commandes.SelectNone()
            _Commandes.ForceLoadItemsRelatedElements()
            dBindCommandes.DataSource = _Commandes
            CompteElements()
        End Sub
        Private Sub Btn_Fermer_Click(sender As Object, e As EventArgs) Handles Btn_Fermer.Click
            Me.Close()
        End Sub

        ''' <summary>
        ''' Prints one mail merge per run of consecutive selected orders that share a template,
        ''' keyed by UniqueId. For example, selected orders with templates A, A, B, A give three
        ''' print jobs: A with two orders, then B, then A again. Orders that cannot be edited are
        ''' unticked.
        ''' </summary>
        Private Sub Btn_EditComFabr_Click(sender As Object, e As EventArgs) Handles Btn_EditComFabr.Click
            If _Commandes Is Nothing Then
                Return
            End If

            UserMessage.MessageInformation("ATTENTION", "Seuls les bons de commande fabricant non encore imprim�es seront �dit�s.")
            Dim elementEdition As Objets.ModeleCommande.PublipostageBonCommande = Nothing
            For Each com In _Commandes.SelectedItems
                Dim publipo = TryCast(com.ModeleBonCommande, Objets.ModeleCommande.PublipostageBonCommande)
                If com.CanEditBonCommandeFabricant And publipo IsNot Nothing Then
                    If elementEdition Is Nothing OrElse elementEdition.UniqueId <> publipo.UniqueId Then
                        If elementEdition IsNot Nothing Then
                            elementEdition.Print()
                            ' The previous merge is printed and its events are detached before it
                            ' is reset. The base form then stops listening to a merge that is
                            ' finished.
                            DisconnectBaseFormEvents(elementEdition.Publipostage)
                            elementEdition.ResetPublipostage()
                        End If
                        elementEdition = publipo
                        elementEdition.LoadPublipostageBonFabricant(com)
                        ' If no merge could be loaded, the handler stops without closing the form,
                        ' and the remaining selected orders are left unprocessed.
                        If elementEdition.Publipostage Is Nothing Then
                            Exit Sub
                        End If
                        ConnectBaseFormEvents(elementEdition.Publipostage)
                    End If
                    elementEdition.AjouterElement(com)
                Else
                    com.Selected = False
                End If
            Next
            ' Prints the last group, which the loop never flushes itself.
            If elementEdition IsNot Nothing AndAlso elementEdition.Publipostage IsNot Nothing Then
                elementEdition.Print()
                DisconnectBaseFormEvents(elementEdition.Publipostage)
                elementEdition.ResetPublipostage()
            End If

            Close()
        End Sub
        Private Sub Btn_EditAllRecu_Click(sender As Object, e As EventArgs) Handles Btn_EditAllRecu.Click
            If _Commandes Is Nothing Then
                Return
            End If

            UserMessage.MessageInformation("ATTENTION", "Seuls les re�us des commandes pay�es et non encore imprim�es seront �dit�s.")
            Dim elementEdition As Objets.ModeleCommande.PublipostageBonCommande = Nothing
            For Each com In _Commandes.SelectedItems
                Dim publipo = TryCast(com.ModeleBonCommande, Objets.ModeleCommande.PublipostageBonCommande)
                ' Orders without an invoice are skipped and stay ticked, while orders with an
                ' invoice that fail CanEditRecu are unticked.
                If com.Facture IsNot Nothing Then
                    If com.CanEditRecu And publipo IsNot Nothing Then
                        If elementEdition Is Nothing OrElse elementEdition.UniqueId <> publipo.UniqueId Then
                            If elementEdition IsNot Nothing Then
                                elementEdition.Print()
                                DisconnectBaseFormEvents(elementEdition.Publipostage)
                                elementEdition.ResetPublipostage()
                            End If
                            elementEdition = publipo
                            ' Receipts are merged from the order's invoice rather than from the
                            ' order itself.
                            elementEdition.LoadPublipostageRecu(com.Facture)
                            If elementEdition.Publipostage Is Nothing Then
                                Exit Sub
                            End If
                            ConnectBaseFormEvents(elementEdition.Publipostage)
                        End If
                        elementEdition.AjouterElement(com.Facture)
                    Else
                        com.Selected = False
                    End If
                End If
            Next
            If elementEdition IsNot Nothing AndAlso elementEdition.Publipostage IsNot Nothing Then
                elementEdition.Print()
                DisconnectBaseFormEvents(elementEdition.Publipostage)
                elementEdition.ResetPublipostage()
            End If

            Close()
        End Sub

        ''' <summary>
        ''' With no collection or an empty one, both counts show 0 and both print buttons are
        ''' disabled. Otherwise each button follows whether the current selection can be printed in
        ''' that mode.
        ''' </summary>
        Protected Overrides Sub OnCompteElements(e As EventArgs)
            MyBase.OnCompteElements(e)

            If _Commandes Is Nothing OrElse _Commandes.Count = 0 Then
                StatusSetInfo(GallaTor.UI.Core.FormIcons.Information, "Nb commandes : {0} - Nb commandes s�lectionn�es : {1}", 0, 0)
            Else
                StatusSetInfo(GallaTor.UI.Core.FormIcons.Information, "Nb commandes : {0} - Nb commandes s�lectionn�es : {1}", _Commandes.Count, _Commandes.NombreTotalSelectionne)
            End If

            MultiSel_Liste.LinkedElementsCount = dBindCommandes.Count

            If _Commandes Is Nothing OrElse _Commandes.Count = 0 Then
                Btn_EditAllRecu.Enabled = False
                Btn_EditComFabr.Enabled = False
            Else
                Btn_EditAllRecu.Enabled = _Commandes.SelectedItemsCanEditRecu
                Btn_EditComFabr.Enabled = _Commandes.SelectedItemsCanEditBonCommandeFabricant
            End If
        End Sub

#End Region

#Region " Gestionnaire d'événements du datagrid "
        Private Sub dGrid_Commandes_DoubleClick(sender As Object, e As EventArgs) Handles dGrid_Commandes.DoubleClick
            ' The dialog receives a copy, so closing it without saving leaves the list unchanged.
            ' A saved change only comes back through CommandeUpdated.
            Dim com As Objets.Commande = dBindCommandes.Current
            If com Is Nothing Then Exit Sub
            CursorSetHourglass()
            Using fen As New MajCommande(Services)
                AddHandler fen.CommandeUpdated, AddressOf CommandeUpdated
                fen.Init(com.Copy)
                fen.ShowDialog(Me)
                ' The handler is detached before the Using block disposes the dialog.
                RemoveHandler fen.CommandeUpdated, AddressOf CommandeUpdated
            End Using
            CursorSetDefaut()
        End Sub

        Private Sub dGrid_Commandes_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dGrid_Commandes.CurrentCellDirtyStateChanged
            ' A checkbox edit is committed at once so that Selected changes without leaving the
            ' cell. The counts and buttons are then refreshed, and the current row is redrawn.
            If TypeOf CType(sender, GallaTor.Winforms.KryptonToolkit.Controls.DataGridView).CurrentCell Is DataGridViewCheckBoxCell Then
                dGrid_Commandes.CommitEdit(DataGridViewDataErrorContexts.Commit)
                CompteElements()
                dBindCommandes.ResetCurrentItem()
            End If
        End Sub

        Private Sub dGrid_Commandes_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dGrid_Commandes.DataError
            ' Only errors raised while displaying a value are cancelled; errors in other contexts
            ' go through the grid's default handling.
            If e.Context = DataGridViewDataErrorContexts.Display Then e.Cancel = True
        End Sub

        Private Sub dGrid_Commandes_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dGrid_Commandes.CellFormatting
            ' Header cells have a negative row or column index and have no bound order.
            If e.ColumnIndex < 0 Or e.RowIndex < 0 Then Exit Sub
            Dim com As Objets.Commande = dGrid_Commandes.Rows(e.RowIndex).DataBoundItem
            If com Is Nothing Then
                Exit Sub
            End If
            ' The grey style is copied from the cell's current style, so only colours and
            ' alignment change. It marks columns that do not apply to this order, for example the
            ' receipt date when TypeFacture is not "R".
            Dim styleGrise As New DataGridViewCellStyle(e.CellStyle)
            styleGrise.BackColor = Color.FromArgb(200, 200, 200)
            styleGrise.SelectionBackColor = Color.FromArgb(200, 200, 200)
            styleGrise.ForeColor = Color.Black
            styleGrise.SelectionForeColor = Color.Black
            styleGrise.Alignment = DataGridViewContentAlignment.MiddleCenter
            Select Case dGrid_Commandes.Columns(e.ColumnIndex).Name
                Case "Col_DateEditionRecu"
                    If com.TypeFacture <> "R" Then
                        e.CellStyle.ApplyStyle(styleGrise)
                    End If
                Case "Col_DateEditBcFabricant"
                    If String.IsNullOrEmpty(com.CodeFabricant) Then
                        e.CellStyle.ApplyStyle(styleGrise)
                    End If
                Case "Col_NbCarnets"
                    If Not com.CanHaveCarnets Then
                        e.CellStyle.ApplyStyle(styleGrise)
                    End If
                Case "Col_AvecBouclesR97OC"
                    If Not com.CanHaveBouclesR97OC Then
                        e.CellStyle.ApplyStyle(styleGrise)
                    End If
            End Select
        End Sub
#End Region

#Region " Gestionnaire d'évènements liés aux commandes "
        Private Sub CommandeUpdated(ByVal sender As Object, ByVal e As Objets.CommandeUpdatedEventArgs)
            If _Commandes Is Nothing Then Exit Sub
            If e.CurrentCommande Is Nothing Then Exit Sub
            ' The index is looked up for every action but used only for Modification. A modified
            ' order that is not found in the list is ignored.
            Dim index As Integer = _Commandes.FindObjectIndexByGuid(e.CurrentCommande.ObjectId)
            If e.Action = GallaTor.Objets.Core.ActionRealiseSurObjet.Modification Then
                'Recherche de la commande par son identifiant
                If index = -1 Then Exit Sub
                'Mise à jour des données
                _Commandes(index) = e.CurrentCommande
            End If

            ' Every update, whatever its action, clears the selection and refreshes the counts and
            ' buttons.
            _Commandes.SelectNone()
            CompteElements()
        End Sub

#End Region

#Region " Gestionnaire d'évènements des multisélections "
        ''' <summary>
        ''' Like SelectNone below, this is followed by CompteElements, so the status text and print
        ''' buttons match the new selection.
        ''' </summary>
        Private Sub MultiSel_Liste_SelectAll(sender As Object, e As EventArgs) Handles MultiSel_Liste.SelectAll
            _Commandes.SelectAll()
            CompteElements()
        End Sub

        Private Sub MultiSel_Liste_SelectNone(sender As Object, e As EventArgs) Handles MultiSel_Liste.SelectNone
            _Commandes.SelectNone()
            CompteElements()
        End Sub

#End Region
    End Class
End Namespace
