' Edits one payment batch for a chosen organisme and year. Setting CodeOrganisme and CodeAnnee
' gives the context, then the batch comes from LoadLot (an existing batch, Modification mode) or
' from Btn_New (an unsaved batch, Creation mode). In both cases it is held in _Lot and bound
' through dBind_Lot. MajCtl derives every button's and group box's visibility and enabled state
' from _Lot, _Mode and _Organisme, so it runs after each state change. The save buttons call
' SaveToDatabase, then Reload, then raise LotPaiementsUpdated. Editing the batch's composition is
' left to the host through LotPaiementsActionRequested.
Option Explicit On
Option Strict On
Imports Lordaren.Facturation.Objets
Imports GallaTor.Extensions
Imports GallaTor.Objets
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports GallaTor.UI.Core
Imports GallaTor.Winforms.Core
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports GallaTor.Winforms.KryptonToolkit.Forms
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Editions
Imports Lordaren.InterServices.Objets

Namespace Controls

  Partial Public NotInheritable Class CtlFactureMajLotPaiements
    Inherits KryptonUserControl

    ''' <summary>
    ''' Provoque si le lot a été mis à jour
    ''' </summary>
    Public Event LotPaiementsUpdated As EventHandler(Of LotPaiementsUpdatedEventArgs)

    ''' <summary>
    ''' Donne le lot qui a été mis à jour dans la base
    ''' </summary>
    ''' <param name="e"></param>
    Private Sub OnLotPaiementsUpdated(e As LotPaiementsUpdatedEventArgs)

      RaiseEvent LotPaiementsUpdated(Me, e)

    End Sub

    ''' <summary>
    ''' Raised with ShowDetailLotPaiement to ask the host to show the composition. The batch is
    ''' reloaded right after the handlers return, so the reload only sees changes the host has
    ''' finished making before then.
    ''' </summary>
    Public Event LotPaiementsActionRequested As EventHandler(Of LotPaiementsEventArgs)

    Private Sub OnLotPaiementsActionRequested(e As LotPaiementsEventArgs)

      RaiseEvent LotPaiementsActionRequested(Me, e)

    End Sub

    ''' <summary>
    ''' Aucun makes MajCtl treat the control as empty until a batch is created or loaded.
    ''' </summary>
    Public Sub New()

      ' This call is required by designer.
      InitializeComponent()

      ' Add any initialization after the InitializeComponent() call.
      _Mode = ModeMajObjet.Aucun

    End Sub


    ''' <summary>
    ''' Either the result of lot.Copy from LoadLot or a new instance from Btn_New. It is the data
    ''' source of dBind_Lot, so bound fields edit this object.
    ''' </summary>
    Private _Lot As LotPaiements
    Private _Annee As Annee
    Private _Organisme As Organisme
    ''' <summary>
    ''' Aucun means nothing is loaded, Creation means the batch has not been saved yet, and
    ''' Modification means the batch exists in the database.
    ''' </summary>
    Private _Mode As ModeMajObjet

    ''' <summary>
    ''' Unlike CodeOrganisme, setting this does not call MajCtl, although Btn_New does nothing
    ''' without a year.
    ''' </summary>
    Public Property CodeAnnee As String
      Get
        If _Annee IsNot Nothing Then
          Return _Annee.Notation2Chiffres
        Else
          Return String.Empty
        End If
      End Get
      Set(value As String)
        ' Nothing or an empty string clears the year.
        If String.IsNullOrEmpty(value) Then _Annee = Nothing Else _Annee = New Annee(value)
      End Set
    End Property

    Public Property CodeOrganisme As String
      Get
        If _Organisme IsNot Nothing Then
          Return _Organisme.IdOrganisme
        Else
          Return String.Empty
        End If
      End Get
      Set(value As String)
        ' Refreshes the control so that Btn_New follows whether an organisme is set.
        If String.IsNullOrEmpty(value) Then _Organisme = Nothing Else _Organisme = Organisme.GetOrganisme(value)
        MajCtl()
      End Set
    End Property

    Public Sub Reset()
      _Lot = Nothing
      ' Binding to the type keeps the bound controls' bindings valid while no batch is shown.
      dBind_Lot.DataSource = GetType(LotPaiements)
      _Mode = ModeMajObjet.Aucun
      MajCtl()
    End Sub

    Public Sub LoadLot(lot As LotPaiements)
      ArgumentNullException.ThrowIfNull(lot, "lot")
      ' Without an organisme the call is ignored and the current state is left unchanged.
      If _Organisme IsNot Nothing Then
        ' The control works on a copy, so the caller's instance is not changed through the
        ' bindings.
        _Lot = lot.Copy
        dBind_Lot.DataSource = _Lot
        _Mode = ModeMajObjet.Modification
        MajCtl()
      End If
    End Sub

    Private Sub MajCtl()

      ' If either there is no batch or the mode is Aucun, the control shows the empty state.
      If _Lot Is Nothing Or _Mode = ModeMajObjet.Aucun Then
        'Cas 1 : pas de lot
        Btn_New.Enabled = _Organisme IsNot Nothing
        Btn_Effacer.Visible = False
        grpBoxCaracteristique.Visible = False
        grpBoxComposition.Visible = False
        Btn_Modifier.Visible = False
        Btn_Supprimer.Visible = False
        Btn_Imprimer.Visible = False

      Else
        If _Mode = ModeMajObjet.Creation Then
          'Cas 2 - Creation du lot
          Btn_New.Enabled = False
          Btn_Effacer.Visible = True
          grpBoxCaracteristique.Visible = True
          grpBoxCaracteristique.Values.Description = String.Empty
          Btn_Creer.Visible = True
          DtPick_DtValidation.Visible = False
          Btn_Valider.Visible = False
          Btn_OterValidation.Visible = False
          grpBoxComposition.Visible = False
          Btn_Modifier.Visible = False
          Btn_Supprimer.Visible = False
          Btn_Imprimer.Visible = False
        Else
          'Cas 3 - le lot existe
          Btn_New.Enabled = False
          Btn_Effacer.Visible = True
          grpBoxCaracteristique.Visible = True
          grpBoxCaracteristique.Values.Description = "ID: {0}".ToFormatInvariant(_Lot.IdLotPaiements)
          Btn_Creer.Visible = False
          DtPick_DtValidation.Visible = True
          Btn_Valider.Visible = True
          ' Validation needs an unvalidated batch with payments. For example, an unvalidated batch
          ' with 3 payments enables the button, while one with 0 payments leaves it disabled.
          Btn_Valider.Enabled = Not _Lot.HasValidation And _Lot.NombrePaiements > 0
          Btn_OterValidation.Visible = True
          Btn_OterValidation.Enabled = _Lot.HasValidation
          ' This overrides the earlier Visible = True, so the date picker shows only for a
          ' validated batch.
          DtPick_DtValidation.Visible = _Lot.HasValidation
          grpBoxComposition.Visible = True
          Btn_Modifier.Visible = True
          Btn_Supprimer.Visible = True
          Btn_Supprimer.Enabled = Not _Lot.HasValidation
          Btn_Imprimer.Visible = True
          Btn_Imprimer.Enabled = _Lot.NombrePaiements > 0
        End If

      End If

    End Sub

#Region "Composants"

    ''' <summary>
    ''' The host shows the composition, the batch is reloaded, listeners are told, and LoadLot
    ''' rebinds a fresh copy. The rebind only happens if an organisme is still set.
    ''' </summary>
    Private Sub OpenCompositionLot()
      If _Lot IsNot Nothing Then
        OnLotPaiementsActionRequested(New LotPaiementsEventArgs(_Lot, ControleLotPaiementsAction.ShowDetailLotPaiement))
        _Lot.Reload()
        OnLotPaiementsUpdated(New LotPaiementsUpdatedEventArgs(_Lot, ActionRealiseSurObjet.Modification))
        LoadLot(_Lot)
      End If
    End Sub

    Private Sub Btn_New_Click(sender As Object, e As EventArgs) Handles Btn_New.Click
      ' Both values are required, but the button is enabled by the organisme alone, so with no
      ' year a click does nothing.
      If _Organisme IsNot Nothing AndAlso _Annee IsNot Nothing Then
        ParentCursorSetHourglass()

        Dim l As LotPaiements = New LotPaiements
        With l
          .Annee = _Annee
          .CodeOrganisme = _Organisme.IdOrganisme
        End With
        _Lot = l
        dBind_Lot.DataSource = _Lot
        Btn_CompositionLot.Focus()
        _Mode = ModeMajObjet.Creation
        MajCtl()

        ParentCursorSetDefaut()
      End If
    End Sub

    Private Sub Btn_Effacer_Click(sender As Object, e As EventArgs) Handles Btn_Effacer.Click
      ParentCursorSetHourglass()
      Reset()
      ParentCursorSetDefaut()
    End Sub

    Private Sub Btn_Imprimer_Click(sender As Object, e As EventArgs) Handles Btn_Imprimer.Click
      If _Lot IsNot Nothing Then
        Using f As New PrintEtatLotPaiements(Services)
          f.Init(_Lot, "Facturation - Impression d'un lot de paiements")
          f.ShowDialog(InitialFormPosition.CenterParent, ParentForm)
        End Using
      End If
    End Sub

    ''' <summary>
    ''' After a successful save, Reload and LoadLot move the control into Modification mode with the
    ''' database ID shown, and the composition opens at once.
    ''' </summary>
    Private Sub Btn_Creer_Click(sender As Object, e As EventArgs) Handles Btn_Creer.Click
      If _Lot IsNot Nothing Then
        ParentCursorSetHourglass()
        Dim sMsg As String = "Enregristrement de la cr�ation du lot de paiements {0} en cours ...".ToFormatInvariant(_Lot.LibelleNumeroLotComplet)
        ParentStatusSetInfo(FormIcons.Disquette, sMsg)

        ' If the save fails, the control stays in Creation mode with the same batch, so the user
        ' can retry.
        If Not _Lot.SaveToDatabase Then
          ParentCursorSetDefaut()
          ParentResetAllStatusInfo()
          Exit Sub
        End If

        _Lot.Reload()
        OnLotPaiementsUpdated(New LotPaiementsUpdatedEventArgs(_Lot, ActionRealiseSurObjet.Creation))
        LoadLot(_Lot)
        ParentCursorSetDefaut()
        ParentResetAllStatusInfo()

        OpenCompositionLot()
      End If
    End Sub

    ''' <summary>
    ''' After a successful save, the control is cleared instead of keeping the batch loaded.
    ''' </summary>
    Private Sub Btn_Modifier_Click(sender As Object, e As EventArgs) Handles Btn_Modifier.Click
      If _Lot IsNot Nothing Then
        ParentCursorSetHourglass()
        Dim sMsg As String = "Enregristrement de la modification du lot de paiements {0} en cours ...".ToFormatInvariant(_Lot.LibelleNumeroLotComplet)
        ParentStatusSetInfo(FormIcons.Disquette, sMsg)

        If Not _Lot.SaveToDatabase Then
          ParentCursorSetDefaut()
          ParentResetAllStatusInfo()
          Exit Sub
        End If

        _Lot.Reload()
        OnLotPaiementsUpdated(New LotPaiementsUpdatedEventArgs(_Lot, ActionRealiseSurObjet.Modification))
        Reset()
        ParentCursorSetDefaut()
        ParentResetAllStatusInfo()
      End If
    End Sub

    ''' <summary>
    ''' There is no null check on _Lot. The button is only visible in the existing-batch state,
    ''' where _Lot is set.
    ''' </summary>
    Private Sub Btn_OterValidation_Click(sender As Object, e As EventArgs) Handles Btn_OterValidation.Click
      ParentCursorSetHourglass()
      Dim sMsg As String = "Enregristrement de la suppression de la validation du lot de paiements {0} en cours ...".ToFormatInvariant(_Lot.LibelleNumeroLotComplet)
      ParentStatusSetInfo(FormIcons.Disquette, sMsg)
      ' The validation is removed in memory first, then the change is persisted by the save.
      _Lot.OterValidationLot()
      If Not _Lot.SaveToDatabase Then
        ParentCursorSetDefaut()
        ParentResetAllStatusInfo()
        Exit Sub
      End If

      _Lot.Reload()
      OnLotPaiementsUpdated(New LotPaiementsUpdatedEventArgs(_Lot, ActionRealiseSurObjet.Modification))
      ' MajCtl is used instead of LoadLot, so the same instance stays bound. The buttons are
      ' re-evaluated from the reloaded HasValidation.
      MajCtl()

      ParentCursorSetDefaut()
      ParentResetAllStatusInfo()
    End Sub

    Private Sub Btn_Valider_Click(sender As Object, e As EventArgs) Handles Btn_Valider.Click
      ParentCursorSetHourglass()
      Dim sMsg As String = "Enregristrement de la validation du lot de paiements {0} en cours ...".ToFormatInvariant(_Lot.LibelleNumeroLotComplet)
      ParentStatusSetInfo(FormIcons.Disquette, sMsg)
      ' The batch is marked validated in memory before saving. After the reload, MajCtl disables
      ' Valider and Supprimer and shows the validation date.
      _Lot.ValiderLot()
      If Not _Lot.SaveToDatabase Then
        ParentCursorSetDefaut()
        ParentResetAllStatusInfo()
        Exit Sub
      End If

      _Lot.Reload()
      OnLotPaiementsUpdated(New LotPaiementsUpdatedEventArgs(_Lot, ActionRealiseSurObjet.Modification))
      MajCtl()

      ParentCursorSetDefaut()
      ParentResetAllStatusInfo()
    End Sub

    Private Sub Btn_Supprimer_Click(sender As Object, e As EventArgs) Handles Btn_Supprimer.Click
      If _Lot IsNot Nothing Then
        ParentCursorSetHourglass()
        Dim sMsg As String = "Enregristrement de la suppression du lot de paiements {0} en cours ...".ToFormatInvariant(_Lot.LibelleNumeroLotComplet)
        ParentStatusSetInfo(FormIcons.Disquette, sMsg)

        ' Delete runs first and SaveToDatabase then persists it. If Delete fails, the batch stays
        ' loaded; if the save fails, the control is cleared anyway.
        If Not _Lot.Delete Then
          ParentCursorSetDefaut()
          ParentResetAllStatusInfo()
          Exit Sub
        End If

        If Not _Lot.SaveToDatabase Then
          ParentCursorSetDefaut()
          ParentResetAllStatusInfo()
          Reset()
          Exit Sub
        End If

        ' Listeners receive the deleted batch with the Suppression action before the control is
        ' cleared.
        OnLotPaiementsUpdated(New LotPaiementsUpdatedEventArgs(_Lot, ActionRealiseSurObjet.Suppression))
        Reset()
        ParentCursorSetDefaut()
        ParentResetAllStatusInfo()
      End If
    End Sub

    ''' <summary>
    ''' Follows the same path as the one run automatically after a batch is created.
    ''' </summary>
    Private Sub Btn_CompositionLot_Click(sender As Object, e As EventArgs) Handles Btn_CompositionLot.Click

      OpenCompositionLot()

    End Sub

#End Region

  End Class

End Namespace
