' Bulk entry form for automatic debit authorisations. One template authorisation is bound to the
' upper controls and is applied to one row per service category loaded for the template's
' organisme. Init checks the opening arguments against the mode, keeps a baseline copy of the
' template and builds the rows. After that, each template property change or row selection toggle
' pushes the template into the rows, and a change of start date can rebuild them. Saving validates
' and writes the rows that are both changed and selected, raises AdhesionPrelAutoUpdated for each
' saved row and closes.
Imports GallaTor.TimeDateHelpers
Imports GallaTor.UI
Imports GallaTor.UI.Core
Imports GallaTor.UI.Specialized
Imports GallaTor.Winforms.KryptonToolkit
Imports GallaTor.Objets.Core
Imports GallaTor.Extensions
Imports Lordaren.Facturation.Objets
Imports Lordaren.InterServices.Objets

Namespace Forms.CompteTiers
Friend Class SaisieMasseAdhPrelAuto
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

#Region " VARIABLES DE CLASSE "

    ''' <summary>
    ''' Fixed by Init. It decides which rows are kept, how the template is copied into them and
    ''' which controls are shown.
    ''' </summary>
    Private _Mode As AdhPrelGroupMode

    ''' <summary>
    ''' Loaded once in Init for the template's organisme. Each rebuild creates at most one row per
    ''' category.
    ''' </summary>
    Private _Categories As CategoriePrestationCollection

    ''' <summary>
    ''' Grid rows. Only these rows are subscribed to SelectedChanged, and the subscription is
    ''' dropped before the list is replaced.
    ''' </summary>
    Private _Autorisations As AdhesionPrelAutoCollection
    ''' <summary>
    ''' Working template bound to dBindModeleAutorisation. It is always a copy, never the caller's
    ''' object, so edits stay local until saved.
    ''' </summary>
    Private _ModeleAutorisation As AdhesionPrelAuto
    ''' <summary>
    ''' Baseline the template returns to on Reload. In CreationSurModele its Observations are
    ''' emptied, so the copied template never carries the source remarks.
    ''' </summary>
    Private _InitModele As AdhesionPrelAuto
    ''' <summary>
    ''' Start date last applied to the picker minimums. When it differs from the template's date, a
    ''' start-date edit is detected.
    ''' </summary>
    Private _CurrentDtDebutAutorisation As DateOnly
    ''' <summary>
    ''' Filled by HandleDataSaved during one SaveToDatabase call and replayed as public events only
    ''' when the save succeeds.
    ''' </summary>
    Private _Events As List(Of AdhesionPrelAutoUpdatedEventArgs)

    Private _IsLoaded As Boolean = False

#End Region

#Region " EVENTS "

    ''' <summary>
    ''' Raised once for each entry gathered during a successful save, just before the form closes.
    ''' </summary>
    Public Event AdhesionPrelAutoUpdated As EventHandler(Of AdhesionPrelAutoUpdatedEventArgs)

    Private Sub OnAdhesionPrelAutoUpdated(ByVal e As AdhesionPrelAutoUpdatedEventArgs)
        RaiseEvent AdhesionPrelAutoUpdated(Me, e)
    End Sub

#End Region

#Region " PUBLIC METHODS "

    Public Sub New(ByVal services As IServiceProvider)
        MyBase.New(services)

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Opens the form for a new authorisation of a given tiers. The private Init only accepts this
    ''' overload with AdhPrelGroupMode.Creation.
    ''' </summary>
    Public Sub Init(ByVal orga As Organisme, ByVal ti As Tiers, ByVal mode As AdhPrelGroupMode)
        Me.Init(orga, ti, Nothing, mode)
    End Sub

    ''' <summary>
    ''' Opens the form from an existing authorisation. The private Init accepts only
    ''' CreationSurModele, ModificationGroupe or ClotureGroupe here.
    ''' </summary>
    Public Sub Init(ByVal modele As AdhesionPrelAuto, ByVal mode As AdhPrelGroupMode)
        Me.Init(Nothing, Nothing, modele, mode)
    End Sub

#End Region

#Region " PRIVATE METHODS "

    ''' <summary>
    ''' Two argument shapes are valid: template only, or organisme plus tiers without a template.
    ''' Any other combination, or a mode that does not fit the shape, throws
    ''' InvalidOperationException before any state is touched. The order of the remaining steps
    ''' matters: the binding, categories and detenteur list must exist before ReloadAutorisations
    ''' reads the template's Tiers and builds rows.
    ''' </summary>
    Private Sub Init(ByVal orga As Organisme, ByVal ti As Tiers, ByVal modele As AdhesionPrelAuto, ByVal mode As AdhPrelGroupMode)
        Select Case (((orga Is Nothing) And (ti Is Nothing)) And (modele IsNot Nothing))
            Case True
                Me._ModeleAutorisation = modele.Copy()
                If Not (mode = AdhPrelGroupMode.CreationSurModele) And Not (mode = AdhPrelGroupMode.ModificationGroupe) And Not (mode = AdhPrelGroupMode.ClotureGroupe) Then
                    Throw New InvalidOperationException("Les paramètres d'ouverture de <{0}(<args>)> ne sont pas conformes.".ToFormatInvariant(Me.Name))
                End If
            Case Else
                Select Case (((orga IsNot Nothing) And (ti IsNot Nothing)) And (modele Is Nothing))
                    Case True
                        ' A fresh template owned by the organisme, tied to the tiers and starting
                        ' today.
                        Me._ModeleAutorisation = New AdhesionPrelAuto(orga)
                        With Me._ModeleAutorisation
                            .NumeroTiers = ti.NumeroTiers
                            .DateDebutAutorisation = DateOnlyHelper.Now()
                        End With
                        If (mode <> AdhPrelGroupMode.Creation) Then
                            Throw New InvalidOperationException("Les paramètres d'ouverture de <{0}(<args>)> ne sont pas conformes.".ToFormatInvariant(Me.Name))
                        End If
                    Case Else
                        Throw New InvalidOperationException("Les paramètres d'ouverture de <{0}(<args>)> ne sont pas conformes.".ToFormatInvariant(Me.Name))
                End Select
        End Select

        If (mode = AdhPrelGroupMode.NonDefini) Then
            Throw New InvalidOperationException("Les paramètres d'ouverture de <{0}(<args>)> ne sont pas conformes.".ToFormatInvariant(Me.Name))
        End If

        Me._Mode = mode
        ' The baseline is taken after the argument checks, so a rejected call leaves no baseline
        ' behind.
        Me._InitModele = Me._ModeleAutorisation.Copy()
        Select Case Me._Mode
            Case AdhPrelGroupMode.CreationSurModele
                Me._InitModele.Observations = String.Empty
            Case AdhPrelGroupMode.NonDefini
            Case AdhPrelGroupMode.Creation
            Case AdhPrelGroupMode.ModificationGroupe
            Case AdhPrelGroupMode.ClotureGroupe

        End Select
        ' The working template is re-copied from the baseline so that both start identical while
        ' remaining separate objects.
        Me._ModeleAutorisation = Me._InitModele.Copy()
        AddHandler Me._ModeleAutorisation.PropertyChanged, AddressOf HandlePropertyChanged

        Me._CurrentDtDebutAutorisation = Me._ModeleAutorisation.DateDebutAutorisation
        Me.dBindModeleAutorisation.DataSource = Me._ModeleAutorisation
        Me._Categories = CategoriePrestationCollection.Load(Me._ModeleAutorisation.Organisme, True)
        Me.LoadDetenteurs()
        Me.ReloadAutorisations()

        Me._IsLoaded = True
    End Sub

    Private Sub cmbDetenteur_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbDetenteur.ValueChanged
        ' The combo items carry the Tiers object as their model (see LoadDetenteurs), so the cast
        ' returns the chosen holder.
        Dim ti As Tiers = CType(cmbDetenteur.SelectedModel, Tiers)
        With Me._ModeleAutorisation
            .NumeroTiers = ti.NumeroTiers
        End With
        ' Pushes the change through the template binding only once the form is shown. During the
        ' initial fill, the combo can change value before display.
        If Me.Visible Then
            Me.dBindModeleAutorisation.EndEdit()
        End If
    End Sub

    Private Sub dGridAutorisations_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dGridAutorisations.CurrentCellDirtyStateChanged
        ' Checkbox edits stay pending until the cell loses focus, so the edit is committed at
        ' once. This makes the row's Selected change, and the counts and buttons update, on each
        ' click.
        If (TypeOf CType(sender, DataGridView).CurrentCell Is DataGridViewCheckBoxCell) Then
            Me.dGridAutorisations.CommitEdit(DataGridViewDataErrorContexts.Commit)
            Me.CompteElements()
            Me.dBindAutorisations.ResetCurrentItem()
        End If
    End Sub


    ''' <summary>
    ''' Yes saves, and a successful Save closes the form itself. Cancel leaves the form open. Any
    ''' other answer, or no dirty row at all, reloads from the baseline and closes.
    ''' </summary>
    Private Sub btnFermer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFermer.Click
        Select Case Me.CheckSaveState()
            Case UserMessageResponse.Yes
                Me.Save()
            Case UserMessageResponse.Cancel
            Case Else
                Me.Reload()
                Me.Close()
        End Select
    End Sub

    Private Sub Btn_Annuler_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Annuler.Click
        Me.CursorSetHourglass()
        Me.Reload()
        Me.CursorSetDefaut()
    End Sub

    Private Sub Btn_Enregistrer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Enregistrer.Click
        Me.CursorSetHourglass()
        Me.Save()
        Me.CursorSetDefaut()
    End Sub

    Private Sub multiSel_SelectAll(ByVal sender As Object, ByVal e As EventArgs) Handles multiSel.SelectAll
        Me._Autorisations.SelectAll()
        Me.CompteElements()
    End Sub

    Private Sub multiSel_SelectNone(ByVal sender As Object, ByVal e As EventArgs) Handles multiSel.SelectNone
        Me._Autorisations.SelectNone()
        Me.CompteElements()
    End Sub

    ''' <summary>
    ''' Shows the row count and selected count. For example, 5 rows with 2 selected display 5 and 2
    ''' and enable both buttons. With 0 selected, or with no rows, Cancel and Save are disabled.
    ''' </summary>
    Protected Overrides Sub OnCompteElements(ByVal e As EventArgs)
        MyBase.OnCompteElements(e)

        If (Me._Autorisations Is Nothing) OrElse (Me._Autorisations.Count = 0) Then
            Me.StatusSetInfo(FormIcons.Information, "Nb types d'autorisation : {0} - Nb types d'autorisation sélectionnées : {1}", 0, 0)
            Me.Btn_Annuler.Enabled = False
            Me.Btn_Enregistrer.Enabled = False
        Else
            Me.StatusSetInfo(FormIcons.Information, "Nb types d'autorisation : {0} - Nb types d'autorisation sélectionnées : {1}", Me._Autorisations.Count, Me._Autorisations.NombreTotalSelectionne)
            Me.Btn_Annuler.Enabled = (Me._Autorisations.NombreTotalSelectionne > 0)
            Me.Btn_Enregistrer.Enabled = (Me._Autorisations.NombreTotalSelectionne > 0)
        End If

        Me.multiSel.LinkedElementsCount = Me.dBindAutorisations.Count
    End Sub

    ''' <summary>
    ''' Fills the holder combo. For a TiersRattachable tiers, it lists every tiers sharing its
    ''' NumeroTiers, latest DateDebutActivite first. Otherwise it lists only the template's tiers.
    ''' When the template has no tiers, the combo is emptied.
    ''' </summary>
    Private Sub LoadDetenteurs()
        Dim ti As Tiers = Me._ModeleAutorisation.Tiers
        If ti IsNot Nothing Then
            Dim Liste As TiersCollection
            If ti.NumeroTiers.TypeTiers = Lordaren.Core.Entities.TypeTiersEnum.TiersRattachable Then
                Dim orderdTi = From t As Tiers In TiersCollection.LoadNumTiers(ti.NumeroTiers)
                               Order By t.DateDebutActivite Descending
                Liste = If(orderdTi.Any(), TiersCollection.NewInstance(orderdTi), TiersCollection.NewInstance())
            Else
                Dim litiers As TiersCollection = TiersCollection.NewInstance
                litiers.Add(ti)
                Liste = litiers
            End If

            Dim lISV As New StringComboItemCollection
            For Each t As Tiers In Liste
                lISV.Add(t.TiersUniqueId, t.LibelleTiersComplet, t)
            Next t
            Me.cmbDetenteur.Initialize(lISV)
        Else
            Me.cmbDetenteur.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the end-date and closing-date pickers from going below the template's start date. The
    ''' work is done only when the date actually changed since the last call.
    ''' </summary>
    Private Sub MajDtDebut()
        If Me._ModeleAutorisation.DateDebutAutorisation <> Me._CurrentDtDebutAutorisation Then
            Me.txtDtCloture.MinDate = Me._ModeleAutorisation.DateDebutAutorisation.ToDateTime()
            Me.DtPick_DtFinAut.MinDate = Me._ModeleAutorisation.DateDebutAutorisation.ToDateTime()
            Me._CurrentDtDebutAutorisation = Me._ModeleAutorisation.DateDebutAutorisation
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the row list from the categories. Each category yields the authorisation stored for
    ''' the tiers at date dt, or a blank one when none exists. The mode then decides whether the row
    ''' is kept and whether it starts selected.
    ''' </summary>
    Private Sub ReloadAutorisations()
        Me.MajDtDebut()

        Dim ti As Tiers = Me._ModeleAutorisation.Tiers
        Dim dt As DateOnly
        ' Creation modes look up what is in force today. The other modes look up what is in force
        ' at the template's start date, so the template's own authorisation is found.
        Select Case Me._Mode
            Case AdhPrelGroupMode.Creation, AdhPrelGroupMode.CreationSurModele
                dt = DateOnlyHelper.Now
            Case AdhPrelGroupMode.NonDefini, AdhPrelGroupMode.ModificationGroupe, AdhPrelGroupMode.ClotureGroupe
                dt = Me._ModeleAutorisation.DateDebutAutorisation
            Case Else
                dt = Me._ModeleAutorisation.DateDebutAutorisation
        End Select

        ' Old rows are unhooked so that toggles on discarded objects no longer trigger
        ' MajAutorisations.
        If (Me._Autorisations IsNot Nothing) AndAlso (Me._Autorisations.Count > 0) Then
            For Each adh As AdhesionPrelAuto In Me._Autorisations
                RemoveHandler adh.SelectedChanged, AddressOf HandleSelectedChanged
            Next
        End If

        Me._Autorisations = AdhesionPrelAutoCollection.NewInstance()
        Dim newAdh, adhTemp As AdhesionPrelAuto
        For Each category As CategoriePrestation In Me._Categories
            newAdh = New AdhesionPrelAuto(Me._ModeleAutorisation.Organisme, category, ti.NumeroTiers)
            adhTemp = AdhesionPrelAuto.Load(ti.NumeroTiers, category, dt)
            If adhTemp Is Nothing Then
                adhTemp = newAdh
            ElseIf adhTemp.IdAdhesion = Me._ModeleAutorisation.IdAdhesion Then
                adhTemp.IsModele = True
            End If

            adhTemp.Selected = adhTemp.IsModele

            Dim done As Boolean = True
            Select Case Me._Mode
                ' Creation keeps only new rows (no authorisation loaded, DataState not UnChanged).
                ' Of those, an authorisation that is not active is swapped for the blank one.
                Case AdhPrelGroupMode.Creation
                    adhTemp.Selected = False
                    If adhTemp.DataState = DataState.UnChanged Then
                        done = False
                    Else
                        ' On vérifie si l'adhésion existante n'est pas encore active.
                        If Not adhTemp.EstActif Then
                            adhTemp = newAdh
                        End If
                    End If

                Case AdhPrelGroupMode.CreationSurModele
                    adhTemp.Selected = False
                    If adhTemp.DataState = DataState.UnChanged Then
                        done = False
                    Else
                        If Not adhTemp.EstActif Then
                            ' In this mode, the blank row is built from the template for this
                            ' category instead of from the organisme alone.
                            adhTemp = New AdhesionPrelAuto(Me._ModeleAutorisation, category)
                        End If
                    End If

                ' Keeps, preselected, only loaded rows (DataState UnChanged) that belong to the
                ' same group as the template.
                Case AdhPrelGroupMode.ModificationGroupe
                    adhTemp.Selected = True
                    If adhTemp.DataState <> DataState.UnChanged Then
                        done = False
                    Else
                        If Not adhTemp.IsSameGroupe(Me._ModeleAutorisation) Then
                            done = False
                        End If
                    End If

                ' Keeps, preselected, only loaded rows (DataState UnChanged) that are active.
                Case AdhPrelGroupMode.ClotureGroupe
                    adhTemp.Selected = True
                    If adhTemp.DataState <> DataState.UnChanged Then
                        done = False
                    Else
                        ' On vérifie si l'adhésion existante n'est pas encore active.
                        If Not adhTemp.EstActif Then
                            done = False
                        End If
                    End If

                ' No filtering here: every row is kept, selected only if it is the template.
                Case AdhPrelGroupMode.NonDefini

            End Select

            If done Then
                ' Subscribed after Selected was set, so the initial selection does not trigger
                ' MajAutorisations.
                AddHandler adhTemp.SelectedChanged, AddressOf HandleSelectedChanged
                Me._Autorisations.Add(adhTemp)
            End If
        Next category

        Me.dBindAutorisations.DataSource = Me._Autorisations

        Me.MajAffiche()
    End Sub

    ''' <summary>
    ''' Copies the template into every row according to the mode. In creation modes, unselected rows
    ''' are emptied. In the group modes, unselected rows go back to their stored values. Because it
    ''' runs on each toggle, unticking a row discards what the template had put into it.
    ''' </summary>
    Private Sub MajAutorisations()
        If (Me._Autorisations IsNot Nothing) AndAlso (Me._Autorisations.Count <> 0) Then
            For Each adh As AdhesionPrelAuto In Me._Autorisations
                Select Case Me._Mode
                    Case AdhPrelGroupMode.Creation, AdhPrelGroupMode.CreationSurModele
                        If adh.Selected Then
                            adh.SetDataFromModele(Me._ModeleAutorisation)
                        Else
                            adh.ClearData()
                        End If

                    Case AdhPrelGroupMode.ModificationGroupe
                        If adh.Selected Then
                            adh.SetDataFromModele(Me._ModeleAutorisation)
                        Else
                            adh.Reload()
                        End If

                    Case AdhPrelGroupMode.ClotureGroupe
                        If adh.Selected Then
                            adh.DateFinAutorisation = Me._ModeleAutorisation.DateFinAutorisation
                            ' An empty remark on the template leaves each row's existing
                            ' Observations untouched. Only a non-empty one overwrites them.
                            If Not String.IsNullOrEmpty(Me._ModeleAutorisation.Observations) Then
                                adh.Observations = Me._ModeleAutorisation.Observations
                            End If
                        Else
                            adh.Reload()
                        End If

                    Case AdhPrelGroupMode.NonDefini
                End Select
            Next adh
        End If
    End Sub

    ''' <summary>
    ''' Creation and modification modes edit the bank details and dates, with IBAN shown but
    ''' read-only. ClotureGroupe shows only the closing date and remarks and locks the holder
    ''' choice. NonDefini leaves the designer state.
    ''' </summary>
    Private Sub MajAffiche()
        Select Case Me._Mode
            Case AdhPrelGroupMode.Creation, AdhPrelGroupMode.CreationSurModele, AdhPrelGroupMode.ModificationGroupe
                Me.CtlRib_Rib.Visible = True
                Me.txtIBAN.Visible = True
                Me.txtBIC.Visible = True
                Me.DtPick_DtDebAut.Visible = True
                Me.DtPick_DtFinAut.Visible = True
                Me.txtDtCloture.Visible = False
                Me.cmbDetenteur.ListeEnabled = True
                Me.CtlRib_Rib.Enabled = True
                Me.txtIBAN.TextEnabled = False
                Me.txtBIC.TextEnabled = True
                Me.CtlRib_Rib.Enabled = True
                Me.DtPick_DtDebAut.DateEnabled = True
                Me.DtPick_DtFinAut.DateEnabled = True
                Me.Txt_Observations.TextEnabled = True

            Case AdhPrelGroupMode.ClotureGroupe
                Me.CtlRib_Rib.Visible = False
                Me.txtIBAN.Visible = False
                Me.txtBIC.Visible = False
                Me.DtPick_DtDebAut.Visible = False
                Me.DtPick_DtFinAut.Visible = False
                Me.txtDtCloture.Visible = True
                Me.cmbDetenteur.ListeEnabled = False
                Me.txtDtCloture.DateEnabled = True
                Me.Txt_Observations.TextEnabled = True

            Case AdhPrelGroupMode.NonDefini

        End Select
    End Sub

    Private Sub Reload()
        Me.CursorSetHourglass()

        ' The discarded template is unhooked first, so replacing it does not fire
        ' HandlePropertyChanged on the old object.
        RemoveHandler Me._ModeleAutorisation.PropertyChanged, AddressOf HandlePropertyChanged
        Me._ModeleAutorisation = Me._InitModele.Copy()
        AddHandler Me._ModeleAutorisation.PropertyChanged, AddressOf HandlePropertyChanged
        Me.ReloadAutorisations()
        ' Refreshes the bound controls so they show the restored baseline values.
        Me.dBindModeleAutorisation.ResetCurrentItem()

        Me.CursorSetDefaut()
    End Sub

    ''' <summary>
    ''' Only rows that are both changed and ticked count. A row edited and then unticked is neither
    ''' saved nor reported as unsaved. With no rows, an empty collection is returned.
    ''' </summary>
    Private Function GiveDirtyItems() As AdhesionPrelAutoCollection
        If (Me._Autorisations Is Nothing) OrElse (Me._Autorisations.Count = 0) Then
            Return AdhesionPrelAutoCollection.NewInstance()
        Else
            Dim items As IEnumerable(Of AdhesionPrelAuto) = From adh In Me._Autorisations.ChangedItems
                                                            Where adh.Selected
                                                            Select adh
            Dim lAdh As AdhesionPrelAutoCollection = AdhesionPrelAutoCollection.NewInstance()
            lAdh.Fill(False, False, items)

            Return lAdh
        End If
    End Function

    Private Sub Save()
        Me.CursorSetHourglass()

        ' With nothing dirty, the form simply refreshes and stays open.
        Dim dirtyList As AdhesionPrelAutoCollection = Me.GiveDirtyItems()
        If dirtyList.Count <> 0 Then
            For Each adh As AdhesionPrelAuto In dirtyList
                ' The first row that fails validation stops the save before anything is written.
                If Not adh.Validate() Then
                    Me.MajAffiche()
                    Me.CursorSetDefaut()
                    Return
                End If
            Next
            For Each adh As AdhesionPrelAuto In dirtyList
                If Not adh.Validate() Then
                    Me.MajAffiche()
                    Me.CursorSetDefaut()
                    Return
                End If
            Next

            ' A fresh list for this save. The handlers are attached only for the duration of
            ' SaveToDatabase.
            Me._Events = New List(Of AdhesionPrelAutoUpdatedEventArgs)
            AddHandler dirtyList.DataSaved, AddressOf HandleDataSaved
            AddHandler dirtyList.DataSaveError, AddressOf HandleDataSaveError

            Dim result As Boolean = dirtyList.SaveToDatabase()

            RemoveHandler dirtyList.DataSaved, AddressOf HandleDataSaved
            RemoveHandler dirtyList.DataSaveError, AddressOf HandleDataSaveError

            If result Then
                For Each e As AdhesionPrelAutoUpdatedEventArgs In Me._Events
                    ' Saved rows are unhooked before the form closes, so listeners of the public
                    ' event can change them without triggering MajAutorisations.
                    RemoveHandler e.CurrentAdhesionPrelAuto.SelectedChanged, AddressOf HandleSelectedChanged
                    Me.OnAdhesionPrelAutoUpdated(e)
                Next e

                Me.CursorSetDefaut()
                Me.Close()

                Return
            End If
        End If

        ' Reached when nothing was dirty or the save returned False. The form stays open with its
        ' rows as they are.
        Me.MajAffiche()
        Me.CursorSetDefaut()
    End Sub

    ''' <summary>
    ''' Asks Yes/No/Cancel only when GiveDirtyItems finds something. Otherwise it returns Unknow,
    ''' which btnFermer_Click treats as closing without saving.
    ''' </summary>
    Private Function CheckSaveState() As UserMessageResponse
        If Me.GiveDirtyItems().Count <> 0 Then
            Return UserMessage.MessageQuestion(MessageQuestionType.YesNoCancel, "Valider les modifications ?", "Ces autorisations de prélèvement ont été modififiées. Voulez-vous enregistrer ces modifications avant de poursuivre ?")
        End If

        Return UserMessageResponse.Unknow
    End Function

#End Region

#Region " HANDLERS "

    ''' <summary>
    ''' Once the base form is loaded, a new start date rebuilds the rows, except in
    ''' ModificationGroupe. In that mode, and for every other property, only the picker minimums are
    ''' updated and the template is copied into the existing rows. So in ModificationGroupe a new
    ''' start date is copied into the selected rows instead of changing which rows are listed.
    ''' </summary>
    Private Sub HandlePropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        If MyBase.Loaded Then
            If (Me._CurrentDtDebutAutorisation <> Me._ModeleAutorisation.DateDebutAutorisation) And Not (Me._Mode = AdhPrelGroupMode.ModificationGroupe) Then
                Me.ReloadAutorisations()
            Else
                Me.MajDtDebut()
                Me.MajAutorisations()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any row's selection toggle re-applies the template to all rows, not just the toggled one.
    ''' </summary>
    Private Sub HandleSelectedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If MyBase.Loaded Then
            Me.MajAutorisations()
        End If
    End Sub

    ''' <summary>
    ''' Turns each saved entity into a pending public event, mapping Add, Update and Delete to
    ''' Creation, Modification and Suppression. Any other action adds nothing.
    ''' </summary>
    Private Sub HandleDataSaved(ByVal sender As Object, ByVal e As UpdatableDataEntityEventArgs)
        Dim Adh As AdhesionPrelAuto = CType(e.Entity, AdhesionPrelAuto)
        Select Case e.SaveAction
            Case SaveAction.Add
                Me._Events.Add(New AdhesionPrelAutoUpdatedEventArgs(Adh, ActionRealiseSurObjet.Creation))
            Case SaveAction.Update
                Me._Events.Add(New AdhesionPrelAutoUpdatedEventArgs(Adh, ActionRealiseSurObjet.Modification))
            Case SaveAction.Delete
                Me._Events.Add(New AdhesionPrelAutoUpdatedEventArgs(Adh, ActionRealiseSurObjet.Suppression))
        End Select
    End Sub

    ''' <summary>
    ''' A save error discards the events gathered so far during this save.
    ''' </summary>
    Private Sub HandleDataSaveError(ByVal sender As Object, ByVal e As UpdatableDataEntityEventArgs)
        Me._Events = Nothing
    End Sub

#End Region

End Class
End Namespace
