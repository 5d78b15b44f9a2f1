Imports GallaTor.Winforms.Core
Imports Lordaren.Core
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Controls
Imports Lordaren.Winforms.KryptonToolkit.Controls
Imports GallaTor.Objets.Core
Imports GallaTor.Data
Imports GallaTor.UI.Core
Imports GallaTor.Objets
Imports GallaTor.Objets.References

Namespace Forms.Compta

    ''' <summary>
    ''' Formulaire de gestion des lots de paiements.
    ''' </summary>
    Public NotInheritable Class GestLotsPaiements
        Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm
#Region " Fields "
        Private _Lots As LotPaiementsCollection
#End Region

#Region " New "
        ''' <summary>
        ''' Constructeur
        ''' </summary>
        ''' <param name="services">Inforamtions communes à la formulaire.</param>
        Public Sub New(ByVal services As IServiceProvider)
            MyBase.New(services)
            ' Cet appel est requis par le Concepteur Windows Form.
            InitializeComponent()
            ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        End Sub
#End Region

#Region " Event Handlers "

        ''' <summary>
        ''' Lors de la fin de chargement du formulaire (affichage effectué) on charge la liste des lots.
        ''' </summary>
        ''' <param name="sender">Emetteur de la levée de l'évènement.</param>
        ''' <param name="e">Informations associées à l'évènement.</param>
        ''' <remarks>On charge la liste des lots de paiements à ce moment du cycle de vie du formulaire
        ''' pour que le formulaire de suivi de chargement soit capable de s'afficher et que l'utilisateur 
        ''' ne soit pas trop inquiet pendant le chargement.</remarks>
        Private Sub For_FormLoaded(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.FormLoaded
            LoadLots()
        End Sub

        Private Sub For_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            ctlAnnee.FillAnnees(2000)
            MajAffiche()
            InitLots()
            dBind_Lots.DataSource = _Lots
            ' Must stay paired with the disconnect in FormClosing, so the control's events stop
            ' reaching this form once it closes.
            ConnectBaseFormEvents(ucMajLotPaiements)
        End Sub

        Private Sub GestLotsPaiements_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
            DisconnectBaseFormEvents(ucMajLotPaiements)
        End Sub

        Private Sub dGrid_Cotisations_DoubleClick(sender As Object, e As EventArgs) Handles dGrid_Bordereaux.DoubleClick
            ' Current is Nothing when the grid has no rows, and the double-click then does
            ' nothing.
            Dim lotPaiement As LotPaiements = TryCast(dBind_Lots.Current, LotPaiements)
            If lotPaiement IsNot Nothing Then
                ucMajLotPaiements.LoadLot(lotPaiement)
            End If
        End Sub

        Private Sub Btn_Fermer_Click(sender As Object, e As EventArgs) Handles Btn_Fermer.Click
            Me.Close()
        End Sub

#End Region

#Region " Methods "

        ''' <summary>
        ''' Initialisation du DataGridView contenant les lots de paiements.
        ''' </summary>
        ''' <remarks>Le DataGridView est initialisé programmatiquement (à l'exception du format des colonnes)
        ''' et associé au binding source des lots. </remarks>
        Private Sub InitLots()
            dGrid_Bordereaux.AutoGenerateColumns = False
            dGrid_Bordereaux.DataSource = dBind_Lots
        End Sub

        ''' <summary>
        ''' Met à jour le nombre des éléments affichés à l'écran.
        ''' </summary>
        Private Sub MajAffiche()
            CompteElements()
        End Sub

        ''' <summary>
        ''' Connecte les raccourcis du formulaire au Ctl de màj
        ''' </summary>
        Private Sub ConnectUserControlProps()
            ' An empty string stands for "no selection", the same value the designer sets at
            ' start.
            ucMajLotPaiements.CodeAnnee = If(ctlAnnee.Annee Is Nothing,
                                              String.Empty,
                                              ctlAnnee.Annee.Notation2Chiffres)
            ucMajLotPaiements.CodeOrganisme = If(ctlOrganisme.Organisme Is Nothing,
                                             String.Empty,
                                             ctlOrganisme.Organisme.IdOrganisme)
        End Sub

        ''' <summary>
        ''' Load lot list
        ''' </summary>
        Private Sub LoadLots()
            ' Does nothing until the base form reports Loaded and both a year and an organisation
            ' are selected; otherwise the list already bound stays on screen.
            If Loaded AndAlso ctlAnnee.Annee IsNot Nothing AndAlso ctlOrganisme.Organisme IsNot Nothing Then
                _Lots = LotPaiementsCollection.Load(
                ctlAnnee.Annee.ToOldAnnee(),
                ctlOrganisme.Organisme,
                True, True, AddressOf HandleBaseFormEvents)
                ' A Nothing result becomes an empty collection, so the update handlers below can
                ' always search _Lots after a load. The list is sorted descending on
                ' LibelleNumeroLot so that new lots inserted at index 0 follow the same order.
                _Lots = If(_Lots IsNot Nothing,
                    LotPaiementsCollection.NewInstance(_Lots.OrderByDescending(Function(lot) lot.LibelleNumeroLot)),
                    LotPaiementsCollection.NewInstance)
                dBind_Lots.DataSource = _Lots
                InitLots()
                MajAffiche()
            End If
        End Sub

        ''' <summary>
        ''' Compte d'éléments. 
        ''' </summary>
        ''' <param name="e">Informations associées à l'évènement.</param>
        ''' <remarks>Affiche dans la barre d'état le nombre de lots dans le DataGridView.</remarks>
        Protected Overrides Sub OnCompteElements(e As EventArgs)
            MyBase.OnCompteElements(e)
            ' Counts the rows bound to the grid, not the rows returned by the last query.
            StatusSetInfo(FormIcons.Information, "Nb lots de paiements : {0}", dBind_Lots.Count)
        End Sub

        Protected Overrides Sub BeginExecQueryAction(ByVal e As BeginExecQueryEventArgs)
            MyBase.BeginExecQueryAction(e)
            StatusSetInfo(FormIcons.Loupe, "Recherche des lots de paiement ...")
        End Sub

        Protected Overrides Sub BeginLoadDataAction(ByVal e As BeginLoadDataEventArgs)
            MyBase.BeginLoadDataAction(e)
            StatusSetInfo(FormIcons.Import, "Chargement des lots de paiement ...")
        End Sub

        ''' <summary>
        ''' Traitement à réaliser à la fin d'ajout de modif de paiement.
        ''' </summary>
        ''' <param name="sender">Emetteur de l'évènement.</param>
        ''' <param name="e">Informations associées à l'évènement.</param>
        ''' <remarks>Rafraichit l'affichage du DataGridView.</remarks>
        Private Sub ucMajLotPaiements_LotPaiementsUpdated(ByVal sender As Object,
                                                          ByVal e As LotPaiementsUpdatedEventArgs) _
        Handles ucMajLotPaiements.LotPaiementsUpdated

            If e.CurrentLotPaiements IsNot Nothing Then
                If e.Action = ActionRealiseSurObjet.Added Then
                    ' The new lot goes to the top, matching the descending sort, and position 0
                    ' selects it in the grid.
                    _Lots.Insert(0, e.CurrentLotPaiements)
                    dBind_Lots.Position = 0
                ElseIf e.Action = ActionRealiseSurObjet.Updated Then
                    Dim index As Integer = _Lots.FindObjectIndexByGuid(e.CurrentLotPaiements.ObjectId)
                    ' A lot missing from the current list (for example one saved under another
                    ' year or organisation) leaves the grid and the count untouched.
                    If index = -1 Then Exit Sub
                    _Lots(index) = e.CurrentLotPaiements
                ElseIf e.Action = ActionRealiseSurObjet.Removed Then
                    Dim index As Integer = _Lots.FindObjectIndexByGuid(e.CurrentLotPaiements.ObjectId)
                    If index = -1 Then Exit Sub
                    _Lots.RemoveAt(index)
                End If
                ' Forces the grid to re-read every row after the collection was changed directly.
                ' False means the properties of the items have not changed.
                dBind_Lots.ResetBindings(False)
                CompteElements()
            End If
        End Sub

        Private Sub ucMajLotPaiements_LotPaiementsActionRequested(ByVal sender As Object,
                                                        ByVal e As LotPaiementsEventArgs) _
        Handles ucMajLotPaiements.LotPaiementsActionRequested

            If e.CurrentLotPaiements IsNot Nothing AndAlso e.Action = ControleLotPaiementsAction.ShowDetailLotPaiement Then
                Using detailLot As New DetailLotPaiements(Services)
                    detailLot.Init(e.CurrentLotPaiements)
                    detailLot.ShowDialog(InitialFormPosition.CenteredOnParent, Me)
                End Using
                ' Once the dialog is closed, the entry in the list is replaced by the instance
                ' that was shown. If that lot is no longer listed, nothing is changed.
                Dim index As Integer = _Lots.FindObjectIndexByGuid(e.CurrentLotPaiements.ObjectId)
                If index <> -1 Then _Lots(index) = e.CurrentLotPaiements
            End If
        End Sub

        Private Sub ctlAnnee_AnneeChanged(sender As Object, e As EventArgs) Handles ctlAnnee.AnneeChanged
            ' The codes are pushed to the update control before Reset and the reload, so both use
            ' the new year.
            ConnectUserControlProps()
            ucMajLotPaiements.Reset()
            LoadLots()
        End Sub

        Private Sub ctlOrganisme_OrganismeChanged(sender As Object, e As EventArgs) Handles ctlOrganisme.OrganismeChanged
            ' Same order as for the year: codes first, then Reset, then the reload.
            ConnectUserControlProps()
            ucMajLotPaiements.Reset()
            LoadLots()
        End Sub

#End Region

    End Class

End Namespace
