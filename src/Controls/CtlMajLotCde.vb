' A Krypton user control edits one order batch (LotCde). LoadLotCde binds an existing batch in
' modification mode, NewLot binds a fresh batch in creation mode, and Reset empties the control.
' MajCtl shows or hides fields and buttons based on whether a batch is loaded and on the current
' mode, and it reruns whenever the batch raises DataStateChanged. Each button handler validates,
' deletes or prints the batch, raises LotCdeUpdated or LotCdeActionRequested so the host can
' react, and then ends with Reset, leaving the control empty.
Imports Lordaren.Facturation.Objets
Imports Lordaren.InterServices.Objets
Imports GallaTor.Objets.References
Imports GallaTor.Objets.Core
Imports GallaTor.UI.Core
Imports Lordaren.Core.Objets
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Editions
Imports Lordaren.Facturation.Editions.Etats
Imports GallaTor.Winforms.Core
Imports Krypton.Toolkit
Imports GallaTor.Extensions

Namespace Controls
Public NotInheritable Class CtlMajLotCde : Inherits GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        _Mode = ModeMajObjet.AucuneAction
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

#Region "Specifique"

    Public Sub Reset()
        _Lot = Nothing
        ' A Type rather than Nothing gives the binding source the LotCde property list, so the
        ' bound controls keep their bindings while no instance is loaded.
        dBindLot.DataSource = GetType(LotCde)
        _Mode = ModeMajObjet.AucuneAction
        MajCtl()
    End Sub

    Public Function LoadLotCde(lot As LotCde) As Boolean
        ' Resetting first means a Nothing argument returns False with the control empty instead of
        ' still showing the previous batch.
        Reset()
        If lot Is Nothing Then Return False
        ' Bindings and the later update events work on the object returned by Copy, not on the
        ' argument itself.
        _Lot = lot.Copy
        dBindLot.DataSource = _Lot
        _Mode = ModeMajObjet.Modification
        MajCtl()
        Return True
    End Function

    Public Function NewLot(orga As Organisme, catLot As CategoriePrestation, an As Annee) As Boolean
        ' All three arguments are required; any Nothing returns False and leaves the control
        ' reset.
        Reset()
        If orga Is Nothing Then Return False
        If catLot Is Nothing Then Return False
        If an Is Nothing Then Return False

        _Lot = New LotCde
        With _Lot
            .Annee = an
            .Organisme = orga
            .CategorieLot = catLot
        End With
        dBindLot.DataSource = _Lot
        _Mode = ModeMajObjet.Creation
        MajCtl()
        Return True
    End Function

    ''' <summary>
    ''' With no batch, every input and button is hidden. In creation mode, Annuler, Creer and
    ''' btnCreerImprimer show. In modification mode, Annuler, Modifier, Supprimer, PrintListe and
    ''' ViewDetail show.
    ''' </summary>
    Private Sub MajCtl()
        Dim isEnabled As Boolean = _Lot IsNot Nothing
        Txt_Type.Visible = isEnabled

        DtPick_DtCreation.Visible = isEnabled

        Txt_RefExterne.Visible = isEnabled

        Txt_Commentaire.Visible = isEnabled

        Btn_Annuler.Visible = isEnabled
        Btn_Modifier.Visible = isEnabled
        Btn_Supprimer.Visible = isEnabled
        Btn_Creer.Visible = isEnabled
        btnCreerImprimer.Visible = isEnabled
        Btn_PrintListe.Visible = isEnabled
        Btn_ViewDetail.Visible = isEnabled

        If _Lot Is Nothing Then
            Lbl_Titre.Text = "Mise � jour des caract�ristiques du lot :   -  "
            lblId.Text = ""
        Else
            Btn_Modifier.Visible = _Mode = ModeMajObjet.Modification
            Btn_Supprimer.Visible = _Mode = ModeMajObjet.Modification
            Btn_PrintListe.Visible = _Mode = ModeMajObjet.Modification
            Btn_ViewDetail.Visible = _Mode = ModeMajObjet.Modification

            Btn_Creer.Visible = _Mode = ModeMajObjet.Creation
            btnCreerImprimer.Visible = _Mode = ModeMajObjet.Creation

            If _Mode = ModeMajObjet.Creation Then
                Lbl_Titre.Text = "Constitution d'un nouveau lot de commandes"
                lblId.Text = String.Empty
            Else
                Lbl_Titre.Text = "Mise � jour des caract�ristiques du lot : " & _Lot.LibelleNumeroLotComplet
                lblId.Text = "ID : {0}".ToFormatInvariant(_Lot.IdLotCommande)
            End If

        End If
    End Sub

    Private Sub Annuler(allowClosing As Boolean)
        ' Cancellation sends Nothing as the batch, so listeners must not expect one for this
        ' action.
        OnLotCdeUpdated(New LotCdeUpdatedEventArgs(Nothing, ActionRealiseSurObjet.Annulation, allowClosing))
    End Sub

    Private Sub Modififier(allowClosing As Boolean)
        If _Lot Is Nothing Then Exit Sub
        ' A failed validation raises nothing, but the button handler still calls Reset, so the
        ' pending edits are dropped.
        If Not _Lot.Validate Then Exit Sub
        OnLotCdeUpdated(New LotCdeUpdatedEventArgs(_Lot, ActionRealiseSurObjet.Modification, allowClosing))
    End Sub

    Private Sub Creer(allowClosing As Boolean)
        If _Lot Is Nothing Then Exit Sub
        If Not _Lot.Validate Then Exit Sub
        OnLotCdeUpdated(New LotCdeUpdatedEventArgs(_Lot, ActionRealiseSurObjet.Creation, allowClosing))
    End Sub

    Private Sub Supprimer(allowClosing As Boolean)
        If _Lot Is Nothing Then Exit Sub
        ' Any answer other than NON goes ahead with the deletion.
        If UserMessage.MessageQuestion(MessageQuestionType.OUINON,
                           "AVERTISSEMENT !",
                           "Vous �tes sur le point de supprimer le lot de commandes <" & _Lot.LibelleNumeroLotComplet & ">." & Environment.NewLine &
                           "Si vous validez cette suppression, seul le lot sera supprim� et les commandes rattach�es prendront de nouveau le statut <en cours>." & Environment.NewLine &
                           "Voulez-vous vraiment supprimer ce lot ?") = UserMessageResponse.NON Then Exit Sub
        ' Delete runs here, before the event, so listeners receive a batch on which Delete has
        ' already been called.
        _Lot.Delete()
        OnLotCdeUpdated(New LotCdeUpdatedEventArgs(_Lot, ActionRealiseSurObjet.Suppression, allowClosing))
    End Sub

    Private Sub Imprimer()
        If _Lot Is Nothing Then Exit Sub
        ' The report form is shown modally to the right of the parent form and disposed when the
        ' dialog closes.
        Using frm As New PrintEtatLotCommandes(Services)
            frm.Init(_Lot, "Facturation - Commandes - Impression d'un lot", TriListe.Alphabetique)
            frm.ShowDialog(InitialFormPosition.ParentRight, ParentForm)
        End Using

    End Sub

    Private Sub ViewDetail()
        If _Lot Is Nothing Then Exit Sub
        ' The control does not list the orders itself; it asks the host to do so through the
        ' event.
        OnLotCdeActionRequested(New LotCdeEventArgs(_Lot, ControleLotCdeAction.ShowCommandes))

    End Sub

    Private Sub CloseParent()
        If _Lot Is Nothing Then Exit Sub
        OnLotCdeActionRequested(New LotCdeEventArgs(_Lot, ControleLotCdeAction.Close))

    End Sub


#End Region


#Region "Events"
    ''' <summary>
    ''' The last argument, allowClosing, is True on every button path except create-and-print, which
    ''' passes False and then requests closing itself through CloseParent.
    ''' </summary>
    Public Event LotCdeUpdated As EventHandler(Of LotCdeUpdatedEventArgs)

    Private Sub OnLotCdeUpdated(e As LotCdeUpdatedEventArgs)
        RaiseEvent LotCdeUpdated(Me, e)
    End Sub

    Public Event LotCdeActionRequested As EventHandler(Of LotCdeEventArgs)

    Private Sub OnLotCdeActionRequested(e As LotCdeEventArgs)
        RaiseEvent LotCdeActionRequested(Me, e)
    End Sub

#End Region

#Region "Mode"

    ''' <summary>
    ''' The mode picks which action buttons show and which title and ID text MajCtl writes.
    ''' </summary>
    Private _Mode As ModeMajObjet

#End Region

#Region "Objets"

    ''' <summary>
    ''' Declared WithEvents, so each reassignment rewires DataStateChanged to the new batch and a
    ''' state change refreshes the display.
    ''' </summary>
    Private WithEvents _Lot As LotCde

#End Region

#Region "Controls"

    Private Sub Btn_Annuler_Click(sender As Object, e As EventArgs) Handles Btn_Annuler.Click
        Annuler(True)
        Reset()
    End Sub

    Private Sub Btn_Modifier_Click(sender As Object, e As EventArgs) Handles Btn_Modifier.Click
        Modififier(True)
        Reset()
    End Sub

    Private Sub Btn_Creer_Click(sender As Object, e As EventArgs) Handles Btn_Creer.Click
        Creer(True)
        Reset()
    End Sub

    Private Sub Btn_Supprimer_Click(sender As Object, e As EventArgs) Handles Btn_Supprimer.Click
        Supprimer(True)
        Reset()
    End Sub

    Private Sub Btn_PrintListe_Click(sender As Object, e As EventArgs) Handles Btn_PrintListe.Click
        Imprimer()
        Reset()
    End Sub
    ''' <summary>
    ''' Creates the batch without allowing the host to close yet, prints it when its state is not
    ''' Invalid, and only then asks the host to close.
    ''' </summary>
    Private Sub btnCreerImprimer_Click(sender As Object, e As EventArgs) Handles btnCreerImprimer.Click
        Creer(False)
        ' When the state is Invalid, the reload and print are skipped, but the close request and
        ' Reset still run.
        If _Lot.DataState <> DataState.Invalid Then
            ' The batch is reloaded before Imprimer builds the report from it.
            _Lot.Reload()
            Imprimer()
        End If
        CloseParent()
        Reset()
    End Sub

    Private Sub Btn_ViewDetail_Click(sender As Object, e As EventArgs) Handles Btn_ViewDetail.Click
        ViewDetail()
        Reset()
    End Sub

#End Region

#Region "Events"

    Private Sub _Lot_DataStateChanged(sender As Object, e As DataStateChangedEventArgs) Handles _Lot.DataStateChanged
        MajCtl()
    End Sub

#End Region

End Class
End Namespace
