' Lets the user browse, add, modify and delete the service offers of the organisme picked in the
' organisme control. The grid shows _Offres through dBind_Offres, and a separate edit panel is
' bound to dBind_ModifOffreService. That panel is empty, holds a new offer in Ajout mode, or holds
' the result of Copy on a grid row in Modif mode. After every change to the panel's source or to
' _Mode, MajBoutons_OffreService must run so the controls and buttons match. Each save writes to
' the database first, then updates _Offres, refreshes the grid bindings and clears the panel.
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Objets.DictionarySpecialized
Imports GallaTor.Objets.Core
Imports GallaTor.Extensions
Imports GallaTor.UI.Core
Imports GallaTor.UI.Specialized
Imports GallaTor.Objets.References
Imports Lordaren.Facturation.Objets.Core

Namespace Forms.Parametres
Public NotInheritable Class ParamOffreService

    Public Sub New(services As IServiceProvider)
        MyBase.New(services)

        InitializeComponent()

        _Mode = ModeMajObjet.Aucun

    End Sub

    Private Sub For_Load(sender As Object, e As EventArgs) Handles Me.Load

        LoadCombos()
        ' Combos are filled before offers are loaded, and the edit panel is cleared last so the
        ' form opens with the panel empty.
        LoadOffres()
        Reset_ModifOffre()

    End Sub

    Private Sub Btn_Fermer_Click(sender As Object, e As EventArgs) Handles Btn_Fermer.Click
        Me.Close()
    End Sub

    Protected Overrides Sub OnCompteElements(e As EventArgs)
        MyBase.OnCompteElements(e)
        ' The status bar shows the number of rows currently in the grid's binding source.
        MyBase.StatusSetInfo(FormIcons.Information, "Nb d'offres de service : {0}", dBind_Offres.Count)
    End Sub

    Private Sub LoadCombos()

        Dim l As RefFacturationDiversCollection = RefFacturationDiversCollection.NewInstance

        l.AddRange(TypeContratOffreServiceDictionary.NewInstance.Values)

        Dim cc As New RefDiversComboItemCollection

        ' Contract types are added in ascending Ordre, so that is the order the combo lists them
        ' in.
        For Each c As RefFacturationDivers In l.OrderBy(Function(i) i.Ordre)
            cc.Add(c)
        Next

        Me.cmbTypeContrat.Initialize(cc)

    End Sub

    Private Sub Txt_Enter(sender As Object, e As System.EventArgs) Handles txtIntitule.Enter
        ' The cast assumes the sender is a LabeledTextBox, which holds for the one text box this
        ' handler is attached to.
        CType(sender, GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox).SelectAll()
    End Sub

    Private Sub ctlOrg_Organisme_OrganismeChanged(sender As Object, e As System.EventArgs) Handles ctlOrg_Organisme.OrganismeChanged
        LoadOffres()
    End Sub

    Private Sub dBind_Offres_CurrentChanged(sender As Object, e As System.EventArgs) Handles dBind_Offres.CurrentChanged
        Me.Reset_ModifOffre()
    End Sub

    Private _Offres As OffreServiceCollection

    Private Sub LoadOffres()

        ' With no organisme selected, the grid is bound to Nothing and shows no rows.
        If Me.ctlOrg_Organisme.Organisme Is Nothing Then
            _Offres = Nothing
        Else
            _Offres = OffreServiceCollection.Load(Me.ctlOrg_Organisme.Organisme)
        End If

        Me.dBind_Offres.DataSource = _Offres

        Me.CompteElements()

    End Sub

    Private Sub dGrid_Offres_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dGrid_Offres.DataError
        ' Only display-time formatting errors are cancelled, which keeps the grid's default error
        ' dialog from appearing for them.
        If e.Context = DataGridViewDataErrorContexts.Display Then e.Cancel = True
    End Sub

    Private _Mode As ModeMajObjet

    Private Sub dGrid_Offres_DoubleClick(sender As Object, e As EventArgs) Handles dGrid_Offres.DoubleClick

        If Me.dBind_Offres.Current Is Nothing Then
            Reset_ModifOffre()
        Else
            Me.dBind_ModifOffreService.DataSource = CType(Me.dBind_Offres.Current, OffreService).Copy
            _Mode = ModeMajObjet.Modif
        End If
        MajBoutons_OffreService()

    End Sub

    Private Sub Reset_ModifOffre()

        ' Binding to a Type instead of an object gives the panel the columns but no item, so
        ' Current becomes Nothing and MajBoutons_OffreService disables editing.
        Me.dBind_ModifOffreService.DataSource = GetType(OffreService)

        _Mode = ModeMajObjet.Aucun
        MajBoutons_OffreService()

    End Sub

    Private Sub MajBoutons_OffreService()

        If dBind_ModifOffreService.Current Is Nothing Then
            cmbTypeContrat.ListeEnabled = False
            txtIntitule.TextEnabled = False
            txtDetail.TextEnabled = False
            Btn_Effacer.Enabled = False
            Btn_Ajouter.Enabled = False
            Btn_Modifier.Enabled = False
            Btn_Supprimer.Enabled = False
            Btn_New.Enabled = True
            lblIdPrest.Text = "ID: N/A"
        Else

            Dim o = CType(dBind_ModifOffreService.Current, OffreService)
            ' An offer in use keeps its contract type and title read-only and cannot be deleted,
            ' but its detail text stays editable.
            Dim b As Boolean = o.EstUtilise

            cmbTypeContrat.ListeEnabled = Not b
            txtIntitule.TextEnabled = Not b
            txtDetail.TextEnabled = True
            Btn_Effacer.Enabled = True
            Btn_Ajouter.Enabled = (_Mode = ModeMajObjet.Ajout)
            Btn_Modifier.Enabled = (_Mode = ModeMajObjet.Modif)
            ' Delete is allowed only when an existing offer is being modified and is not in use.
            Btn_Supprimer.Enabled = ((_Mode = ModeMajObjet.Modif) And Not b)
            Btn_New.Enabled = False
            lblIdPrest.Text = "ID: {0}".ToFormatInvariant(o.IdOffreService)

        End If

    End Sub

    Private Sub Btn_New_Click(sender As Object, e As EventArgs) Handles Btn_New.Click

        ' New offers need an organisme, which they inherit from the selector.
        If Me.ctlOrg_Organisme.Organisme Is Nothing Then Exit Sub
        Dim t As New OffreService
        t.Organisme = Me.ctlOrg_Organisme.Organisme
        t.TypeContrat = "TR"

        dBind_ModifOffreService.DataSource = t
        _Mode = ModeMajObjet.Ajout
        MajBoutons_OffreService()

    End Sub

    Private Sub Btn_Effacer_Click(sender As Object, e As EventArgs) Handles Btn_Effacer.Click
        Me.Reset_ModifOffre()
    End Sub

    Private Sub Btn_Ajouter_Click(sender As Object, e As EventArgs) Handles Btn_Ajouter.Click

        Dim t = TryCast(dBind_ModifOffreService.Current, OffreService)

        'Pas d'offre à sauver, on réinitialise le contrôle
        If t Is Nothing Then
            Reset_ModifOffre()
            Exit Sub
        End If

        ' If validation fails, nothing is reset, so the user can correct the panel. If the save
        ' fails, the panel is still cleared, but the offer is not added to the list.
        If t.Validate Then
            If t.SaveToDatabase Then
                t.Reload()
                _Offres.Add(t)
            End If

            Me.dBind_Offres.ResetBindings(False)

            Reset_ModifOffre()
            Me.dBind_Offres.ResetBindings(False)

            CompteElements()
        End If

    End Sub

    Private Sub Btn_Modifier_Click(sender As Object, e As EventArgs) Handles Btn_Modifier.Click

        Dim t = TryCast(dBind_ModifOffreService.Current, OffreService)

        'Pas d'offre à sauver, on réinitialise le contrôle
        If t Is Nothing Then
            Reset_ModifOffre()
            Exit Sub
        End If

        If t.Validate Then
            If t.SaveToDatabase Then
                t.Reload()
                ' The saved offer is matched to its list entry by ObjectId. A result of -1 means
                ' it is not in the list, and the list is left unchanged.
                Dim i As Integer = _Offres.FindObjectIndexByGuid(t.ObjectId)
                If i <> -1 Then
                    _Offres.Item(i) = t
                End If
            End If

            Me.dBind_Offres.ResetBindings(False)

            Reset_ModifOffre()
            Me.dBind_Offres.ResetBindings(False)

        End If

    End Sub

    Private Sub Btn_Supprimer_Click(sender As Object, e As EventArgs) Handles Btn_Supprimer.Click

        Dim o = TryCast(dBind_ModifOffreService.Current, OffreService)
        'Pas d'offre à supprimer, on réinitialise le contrôle
        If o Is Nothing Then
            Reset_ModifOffre()
            Exit Sub
        End If

        ' Delete returning False aborts the operation and clears the panel.
        If Not o.Delete Then
            Me.Reset_ModifOffre()
            Exit Sub
        End If

        ' The index is looked up before the save, and the row is removed from the list only if
        ' SaveToDatabase succeeds.
        Dim i As Integer = _Offres.FindObjectIndexByGuid(o.ObjectId)

        If o.SaveToDatabase() Then
            If i <> -1 Then _Offres.RemoveAt(i)
        End If

        Me.dBind_Offres.ResetBindings(False)

        Reset_ModifOffre()
        Me.dBind_Offres.ResetBindings(False)

        CompteElements()

    End Sub

End Class
End Namespace
