' A window lists order batches for a chosen year and organisation, highest batch number first, and
' lets the user act on one batch through an embedded edit control. The form's FormLoaded event and
' both selector change events all call LoadLots, which rebuilds the collection and rebinds the
' grid through dBindLots. The status bar count is refreshed after each reload and after each
' change of the current row. Double-clicking a row hands the current batch to Ctl_MajLotCde. That
' control raises events back, either to open the order detail dialog or to report a saved change,
' which is then applied to _Lots in place.
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Controls
Imports GallaTor.Objets.References
Imports GallaTor.Winforms.KryptonToolkit.Forms

Namespace Forms.Commandes
Public NotInheritable Class LotCommandes

#Region "Déclaration des variables"
    ''' <summary>
    ''' Nothing when the year or the organisation is missing, otherwise the sorted batches; the
    ''' update handler finds and edits entries in it by index.
    ''' </summary>
    Private _Lots As LotCdeCollection
#End Region

#Region "Constructeur"

    Public Sub New(ByVal services As System.IServiceProvider)
        MyBase.New(services)
        InitializeComponent()
    End Sub
#End Region

#Region "Gestion de la fenêtre"

#Region "Form events"
    Private Sub LotCommandes_FormLoaded(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormLoaded
        LoadLots()
    End Sub

    Private Sub For_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The year list runs from 2000 through the calendar year after the current one.
        Me.ctlAnnee.FillAnnees(2000, Date.Now.Year + 1)
        Me.Ctl_MajLotCde.Reset()
    End Sub
#End Region

#Region "Button events"
    Private Sub Btn_Fermer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Fermer.Click
        Me.Close()
    End Sub
#End Region

#Region "Chargement des données"
    Private Sub LoadLots()
        ' LoadLots returns early while Loaded is false, so selector events raised before that do
        ' not load anything.
        If Not Me.Loaded Then Return

        ' Réinitialisation
        Me.Ctl_MajLotCde.Reset()

        ' Either selection missing clears the list; Or evaluates both sides.
        If Me.ctlAnnee.Annee Is Nothing Or Me.ctlOrganisme.Organisme Is Nothing Then
            Me._Lots = Nothing
        Else
            ' Chargement des lots 
            Me.ResetActions()
            ' The batches are sorted descending on NumeroLot and wrapped by NewInstance into a
            ' collection that supports the index lookup, replacement and removal used below.
            Me._Lots = LotCdeCollection.NewInstance(LotCdeCollection.Load(Me.ctlOrganisme.Organisme, Me.ctlAnnee.Annee.ToOldAnnee, AddressOf Me.HandleBaseFormEvents).OrderByDescending(Function(lot) lot.NumeroLot))
        End If

        ' Binding des données
        If Me._Lots Is Nothing Then
            ' Binding to the LotCde type keeps the grid's columns while showing no rows.
            Me.dBindLots.DataSource = GetType(LotCde)
        Else
            Me.dBindLots.DataSource = Me._Lots
        End If
        ' Passing False refreshes the rows without signalling a change of the column schema.
        Me.dBindLots.ResetBindings(False)

        ' Statuts
        Me.CompteElements()
    End Sub

    Protected Overrides Sub OnCompteElements(ByVal e As System.EventArgs)
        MyBase.OnCompteElements(e)
        ' Shows dBindLots.Count, which is zero while the source is only the type.
        Me.StatusSetInfo(GallaTor.UI.Core.FormIcons.Information, "Nb lots : {0}", False, Me.dBindLots.Count)
    End Sub

    Private Sub dBindLots_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dBindLots.CurrentChanged
        ' Moving the selection clears the edit control, so a batch loaded earlier is dropped until
        ' the user double-clicks again.
        Me.Ctl_MajLotCde.Reset()
        Me.CompteElements()
    End Sub

    Protected Overrides Sub BeginExecQueryAction(ByVal e As GallaTor.Data.BeginExecQueryEventArgs)
        MyBase.BeginExecQueryAction(e)
        Me.StatusSetInfo(GallaTor.UI.Core.FormIcons.Loupe, "Recherche des lots de commandes ...")
    End Sub

    Protected Overrides Sub BeginLoadDataAction(ByVal e As GallaTor.Data.BeginLoadDataEventArgs)
        MyBase.BeginLoadDataAction(e)
        Me.StatusSetInfo(GallaTor.UI.Core.FormIcons.Import, "Chargement des lots de commandes ...")
    End Sub

    Private Sub dGrid_Lots_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dGrid_Lots.DoubleClick
        Dim lotcde As LotCde = CType(Me.dBindLots.Current, LotCde)
        If Not lotcde Is Nothing Then
            Me.Ctl_MajLotCde.LoadLotCde(lotcde)
        End If
    End Sub

    Private Sub dGrid_Lots_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dGrid_Lots.DataError
        If e.Context = DataGridViewDataErrorContexts.Display Then
            ' Only display errors are cancelled; errors in other contexts keep the grid's default
            ' handling.
            e.Cancel = True
        End If
    End Sub
#End Region

#Region "Mise à jour des données"
    Private Sub Ctl_MajLotCde_LotCdeActionRequested(ByVal sender As Object, ByVal e As LotCdeEventArgs) Handles Ctl_MajLotCde.LotCdeActionRequested
        If e.CurrentLotCde Is Nothing Then Exit Sub

        ' The hourglass stays on through the modal dialog and is reset after Using disposes the
        ' dialog.
        Me.CursorSetHourglass()

        If e.Action = ControleLotCdeAction.ShowCommandes Then
            Using dFormCde As New DetailCommandes(Me.Services)
                dFormCde.Init(e.CurrentLotCde)
                dFormCde.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.CenterOnParent, Me)
            End Using
        End If

        Me.CursorSetDefaut()
    End Sub

    Private Sub Ctl_MajLotCde_LotCdeUpdated(ByVal sender As Object, ByVal e As LotCdeUpdatedEventArgs) Handles Ctl_MajLotCde.LotCdeUpdated
        If e.CurrentLotCde Is Nothing Then Exit Sub
        ' The batch is found by its ObjectId GUID rather than by grid position; -1 means it is not
        ' in the current list.
        Dim index As Integer = Me._Lots.FindObjectIndexByGuid(e.CurrentLotCde.ObjectId)
        If index = -1 Then Exit Sub
        ' The list changes only when SaveToDatabase returns True, but the bindings are refreshed
        ' in either case.
        If e.CurrentLotCde.SaveToDatabase Then
            If e.Action = GallaTor.Objets.Core.ActionRealiseSurObjet.Modification Then
                ' After a modification the lot is reloaded by its id and put at the same index, so
                ' the grid shows the stored values.
                Me._Lots.Item(index) = LotCde.Load(e.CurrentLotCde.IdLotCommande)
            ElseIf e.Action = GallaTor.Objets.Core.ActionRealiseSurObjet.Suppression Then
                Me._Lots.RemoveAt(index)
            End If
        End If

        Me.dBindLots.ResetBindings(False)
    End Sub
#End Region

#Region "Ctl_Annee event handlers"
    ''' <summary>
    ''' A change of year reloads through LoadLots, the same as a change of organisation.
    ''' </summary>
    Private Sub CtlAnnee_AnneeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlAnnee.AnneeChanged
        LoadLots()
    End Sub
#End Region

#Region "Ctl_Organisme event handlers"
    Private Sub CtlOrganisme_OrganismeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlOrganisme.OrganismeChanged
        LoadLots()
    End Sub
#End Region
#End Region

End Class
End Namespace
