' Lets the user view and enter the title number, date and year of the invoices in one billing
' request or one bordereau. The form is opened either with the services-only constructor followed
' by Init for a billing request, or with the bordereau constructor. Both paths call InitCommon to
' lay out the screen for read-only or edit mode. They then fill _Factures, which Load binds to the
' grid. Valider saves the edited invoices and then refreshes and saves whichever owner object
' opened the form.
Imports GallaTor.Windows.Core
Imports Lordaren.InterServices.Objets
Imports Lordaren.Facturation.Objets

Namespace Forms.Compta
Public NotInheritable Class DetailTitres
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    ''' <summary>
    ''' Sorted copy of the owner's invoices; it is the grid's data source and holds the pending
    ''' edits until Valider saves them.
    ''' </summary>
    Private _Factures As FactureMajTitreCollection
    ''' <summary>
    ''' Exactly one of _Bord and _DemFact is set, depending on how the form was opened; Valider uses
    ''' whichever is set to recompute and save the owner.
    ''' </summary>
    Private _Bord As Bordereau
    Private _DemFact As DemandeFacturation
    Private _ReadOnly As Boolean
    ''' <summary>
    ''' Init must be called after this constructor and before the form loads, because For_Load binds
    ''' _Factures.
    ''' </summary>
    Sub New(services As IServiceProvider)
        MyBase.New(services)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

    End Sub

    Public Sub Init(demFact As DemandeFacturation, bReadOnly As Boolean)

        ArgumentNullException.ThrowIfNull(demFact, NameOf(demFact))

        InitCommon(demFact.Organisme, bReadOnly)

        ' Only requests whose invoice type is "O" show the fill button.
        btnFillTitres.Visible = (demFact.TypeFacture = "O")

        Me.Text = GallaTor.Extensions.StringExtensions.ToFormatInvariant("Demande de facturation {0} - Gestion des titres",
                                         demFact.LibelleNumeroDemandeComplet)

        Dim factures As FactureMajTitreCollection = FactureMajTitreCollection.Load(demFact)

        ' An empty or "P" transmission mode sorts invoices by TTC total, then by third-party
        ' number; any other mode sorts them by CodeOctagri, the order the bordereau path always
        ' uses.
        If String.IsNullOrEmpty(demFact.ModeTransmission) Or
            demFact.ModeTransmission = "P" Then
            _Factures = FactureMajTitreCollection.NewInstance(From fact In factures
                                                              Order By fact.Total.Ttc,
                                                                       fact.NumeroTiers)
        Else
            _Factures = FactureMajTitreCollection.NewInstance(From fact In factures
                                                              Order By fact.CodeOctagri)
        End If
        _DemFact = demFact
        _Bord = Nothing
    End Sub
    Public Sub New(services As IServiceProvider, ByVal bord As Bordereau, bReadOnly As Boolean)
        MyBase.New(services)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ArgumentNullException.ThrowIfNull(bord, NameOf(bord))

        InitCommon(bord.Organisme, bReadOnly)

        btnFillTitres.Visible = False

        Me.Text = GallaTor.Extensions.StringExtensions.ToFormatInvariant("Bordereau {0} - Gestion des titres",
                                                   bord.LibelleNumeroBordereauComplet)
        Dim factures As FactureMajTitreCollection = FactureMajTitreCollection.Load(bord)

        _Factures = FactureMajTitreCollection.NewInstance(From fact In factures
                                                          Order By fact.CodeOctagri)
        _DemFact = Nothing
        _Bord = bord
    End Sub
    ''' <summary>
    ''' In read-only mode the three title columns are locked, the input group and the
    ''' Valider/Annuler buttons are hidden, and the invoice list moves up. The list's bottom edge
    ''' stays at 446 in both cases: 84 + 362 and 172 + 274.
    ''' </summary>
    Private Sub InitCommon(org As Organisme, ByVal bReadOnly As Boolean)
        Me.BanniereTitre = GallaTor.Extensions.StringExtensions.ToFormatInvariant("Gestion des titres émis : {0}",
                                                        org.Comptabilite.Libelle)
        _ReadOnly = bReadOnly
        Col_LibelleNumeroTitre.ReadOnly = bReadOnly
        Col_DateTitre.ReadOnly = bReadOnly
        Col_LibelleAnneeTitre.ReadOnly = bReadOnly
        grpInfoSaisie.Visible = Not bReadOnly

        Btn_Valider.Visible = Not bReadOnly
        Btn_Annuler.Visible = Not bReadOnly

        If bReadOnly Then
            grpListeFactures.Location = New Point(7, 84)
            grpListeFactures.Height = 362
        Else
            grpListeFactures.Location = New Point(7, 172)
            grpListeFactures.Height = 274
        End If
    End Sub

    ''' <summary>
    ''' Binds the list prepared by Init or the constructor, fills the year choices, then refreshes
    ''' the invoice count in the status bar.
    ''' </summary>
    Private Sub For_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dBindFactures.DataSource = _Factures

        dBindAnneeTitre.DataSource = GallaTor.Objets.References.Annee.GetAnnees(2000)

        Me.CompteElements()

    End Sub

    ''' <summary>
    ''' Unsaved changes in edit mode prompt Yes/No/Cancel. Yes runs Valider, which closes only if
    ''' the save succeeds. No closes and discards. Cancel keeps the form open.
    ''' </summary>
    Private Sub Btn_Fermer_Click(sender As Object, e As EventArgs) Handles Btn_Fermer.Click
        If _Factures.ChangedItems.Count > 0 And Not _ReadOnly Then
            Dim bResult As GallaTor.UI.Core.UserMessageResponse
            bResult = GallaTor.UI.Core.UserMessage.MessageQuestion(GallaTor.UI.Core.MessageQuestionType.YesNoCancel,
                                                                     "Valider les modifications ?",
                                                                       "Des titres ont été modifiés, voulez-vous valider ces modifications avant de quitter ?")

            If bResult = GallaTor.UI.Core.UserMessageResponse.Yes Then
                Btn_Valider_Click(Me, EventArgs.Empty)
            ElseIf bResult = GallaTor.UI.Core.UserMessageResponse.No Then
                Btn_Annuler_Click(Me, EventArgs.Empty)
            End If
        Else
            Me.Close()
        End If
    End Sub
    Private Sub Btn_Annuler_Click(sender As Object, e As EventArgs) Handles Btn_Annuler.Click
        Me.Close()
    End Sub
    Private Sub btnFillTitres_Click(sender As Object, e As EventArgs) Handles btnFillTitres.Click
        Throw New NotImplementedException("Le remplissage des titres n'est pas encore fonctionnel depuis la mise en place de QUALIAC.")
    End Sub
    ''' <summary>
    ''' When the invoice save fails, edits are discarded by reloading every invoice from the
    ''' database, and the form stays open with the grid refreshed.
    ''' </summary>
    Private Sub Btn_Valider_Click(sender As Object, e As EventArgs) Handles Btn_Valider.Click
        Dim bResult As Boolean = True

        Me.CursorSetHourglass()

        If Not _Factures.SaveToDatabase() Then
            bResult = False
        End If

        If bResult Then
            ' After a successful save the owner is reloaded, so its totals or statistics are
            ' recomputed from the saved titles before the owner is saved in turn.
            If _Bord IsNot Nothing Then
                _Bord.Reload()
                _Bord.CalculerTotaux(True)
                _Bord.SaveToDatabase()
            End If
            If _DemFact IsNot Nothing Then
                _DemFact.Reload()
                _DemFact.LoadStatitiques(True)
                _DemFact.SaveToDatabase()
            End If
            Me.CursorSetDefaut()
            Me.Close()
        Else
            _Factures.ReloadAll()
            dBindFactures.ResetBindings(False)
            Me.CursorSetDefaut()
        End If
    End Sub
    ''' <summary>
    ''' Opens the selected invoice in a modal MajFacture dialog; the update handler is attached only
    ''' for the dialog's lifetime and removed before disposal.
    ''' </summary>
    Private Sub Btn_ViewDetail_Click(sender As Object, e As EventArgs) Handles Btn_ViewDetail.Click
        If dBindFactures.Current IsNot Nothing Then
            Me.CursorSetHourglass()
            Dim facture As FactureMajTitre = dBindFactures.Current

            Using oDetailFacture As New MajFacture(Services)
                AddHandler oDetailFacture.FactureUpdated, AddressOf MajFacture_FactureUpdated

                oDetailFacture.Init(facture)

                oDetailFacture.ShowDialog(Me)

                RemoveHandler oDetailFacture.FactureUpdated, AddressOf MajFacture_FactureUpdated
            End Using

            Me.CursorSetDefaut()
        End If
    End Sub

    ''' <summary>
    ''' Shows the number of bound invoices in the status bar.
    ''' </summary>
    Protected Overrides Sub OnCompteElements(e As System.EventArgs)
        MyBase.OnCompteElements(e)
        Me.StatusSetInfo(GallaTor.UI.Core.FormIcons.Information,
                        "Nb factures : {0}",
                        dBindFactures.Count)

    End Sub

#Region " Gestion des titres "

    Private Sub dGrid_Factures_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dGrid_Factures.CellEnter
        If Not _ReadOnly Then
            ' In edit mode, entering any column after the third sends Tab, so the cursor moves
            ' past those columns on to the next cell.
            If e.ColumnIndex > 2 Then System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub dGrid_Factures_KeyDown(sender As Object, e As KeyEventArgs) Handles dGrid_Factures.KeyDown
        If Not _ReadOnly Then
            ' Delete on a date cell clears the current invoice's title date, then sends two Tabs
            ' to leave the cell.
            If e.KeyCode = Keys.Delete AndAlso TypeOf dGrid_Factures.CurrentCell Is Krypton.Toolkit.KryptonDataGridViewDateTimePickerCell Then
                Dim currentFacture As FactureMajTitre = dBindFactures.Current
                If currentFacture IsNot Nothing Then
                    currentFacture.DateTitre = Nothing
                    System.Windows.Forms.SendKeys.Send("{TAB}")
                    System.Windows.Forms.SendKeys.Send("{TAB}")
                End If
            End If
            ' F5 carries the current row's title onto the next row, and F6 clears the current
            ' row's title. Both move the selection to the next row.
            If e.KeyCode = Keys.F5 Or e.KeyCode = Keys.F6 Then

                Dim RowIndex As Integer
                Dim firstFact As FactureMajTitre
                Dim nextFact As FactureMajTitre

                ' The key is marked handled before any checks, so F5/F6 are never passed on to the
                ' grid.
                e.Handled = True

                If dGrid_Factures.CurrentCell Is Nothing Then Exit Sub

                RowIndex = dGrid_Factures.CurrentCell.RowIndex
                firstFact = dGrid_Factures.Rows(RowIndex).DataBoundItem
                If firstFact IsNot Nothing Then
                    If e.KeyCode = Keys.F5 Then
                        'Recopie du facture suivante
                        If firstFact.NumeroTitre = 0 Or
                            firstFact.DateTitre = Nothing Then
                            Exit Sub
                        End If
                    Else
                        'Réinitialise la facture courante
                        firstFact.NumeroTitre = 0
                        firstFact.DateTitre = Nothing
                    End If

                    ' On the last row nothing moves, although F6 has already cleared that row.
                    If RowIndex + 1 = dGrid_Factures.Rows.Count Then Exit Sub

                    nextFact = dGrid_Factures.Rows(RowIndex + 1).DataBoundItem
                    If nextFact IsNot Nothing Then
                        dGrid_Factures.CurrentCell = dGrid_Factures.Rows(RowIndex + 1).Cells(0)
                        If e.KeyCode = Keys.F5 Then
                            ' For example, current title 1200 with date D gives the next invoice
                            ' title 1201 with date D.
                            nextFact.NumeroTitre = firstFact.NumeroTitre + 1
                            nextFact.DateTitre = firstFact.DateTitre
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cancelling stops the grid from raising its default error dialog when a cell value cannot be
    ''' converted.
    ''' </summary>
    Private Sub dGrid_Factures_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dGrid_Factures.DataError
        e.Cancel = True
    End Sub

    Private Sub MajFacture_FactureUpdated(sender As Object, e As FactureUpdatedEventArgs)
        Try
            ' A "Rien" action leaves the collection unchanged, but the bindings are still reset.
            ' The two caught exception types are reported to the user instead of propagating.
            If e.Action <> GallaTor.Objets.Core.ActionRealiseSurObjet.Rien Then _Factures.UpdateElement(e.CurrentFacture, e.Action)
            dBindFactures.ResetBindings(False)
        Catch ex As ArgumentNullException
            GallaTor.UI.Core.UserMessage.MessageException(ex)
        Catch ex As GallaTor.Objets.Core.UpdateEntityCollectionException(Of Facture)
            GallaTor.UI.Core.UserMessage.MessageException(ex)
        End Try


    End Sub

    Private Sub dBindFactures_CurrentChanged(sender As Object, e As EventArgs) Handles dBindFactures.CurrentChanged
        ' The detail button is enabled only while a row is selected.
        Btn_ViewDetail.Enabled = dBindFactures.Current IsNot Nothing
    End Sub
#End Region

End Class
End Namespace
