' Shows the invoices of one billing lot in a grid, with optional side panels for accounting
' imputations, article tariffs and the total collected VAT. One of five Init overloads must run
' before the form loads. Each picks the source (a pending service, a plain invoice collection, a
' billing request, a bordereau or an ATM remittance bordereau), fills _Factures and the summary
' dictionaries, and switches the form between selection mode and read-only mode. For_Load then
' binds the grid. The button handlers and MajBoutons work out what may be done by checking which
' source field is non-null.
Imports Lordaren.Facturation.Objets
Imports Lordaren.Octagri.Objets
Imports GallaTor.Extensions
Imports GallaTor.Common
Imports GallaTor.Objets.Core
Imports GallaTor.UI.Core
Imports GallaTor.Winforms.Core
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports System.ComponentModel
Imports System.Linq
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Compta
Namespace Forms.Compta
Public NotInheritable Class DetailLot
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    ''' <summary>
    ''' At most one of the four source fields below is non-null after any Init. InitForm, MajBoutons
    ''' and btnRetirerFacture_Click test them to work out where the invoices came from.
    ''' </summary>
    Private _PrestAttFact As AttenteFacturation
    Private _DemFacturation As DemandeFacturation
    Private _Bord As Bordereau
    Private _BordCvo As BordereauAtm
    ''' <summary>
    ''' Summary dictionaries kept by UpdateBilans; Nothing means the matching grid shows columns but
    ''' no rows.
    ''' </summary>
    Private _Imputations As BilanImputationComptaDictionary
    Private _Tarifications As TarifArticleForStatsDictionary
    ''' <summary>
    ''' Backing store for the Factures property and the data source bound to the grid in For_Load.
    ''' </summary>
    Private _Factures As FactureCollection

    Public Sub New(ByVal services As IServiceProvider)
        MyBase.New(services)

        'Cet appel est requis par le concepteur.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Selection mode: the grid stays editable and the selection column and multi-select tools are
    ''' shown. The summary panel is collapsed and both summaries are cleared. The form works on the
    ''' result of attFact.Copy, not on the argument itself.
    ''' </summary>
    Public Sub Init(ByVal attFact As AttenteFacturation)
        ArgumentNullException.ThrowIfNull(attFact, NameOf(attFact))
        _PrestAttFact = attFact.Copy
        _DemFacturation = Nothing
        _Bord = Nothing
        _BordCvo = Nothing
        _Factures = _PrestAttFact.Factures
        UpdateBilans(Nothing, Nothing)
        colSelected.Visible = True
        ctlMultiSelect.Visible = True
        txtNbFactMaxToSelect.Visible = True
        dGrid_Factures.ReadOnly = False
        InitForm(False)
        Text = "Prestation � facturer - D�tail des factures"
        BanniereTitre = "Liste des factures � facturer."
        BanniereTexte = "La liste ci-dessous regroupe l'ensemble des factures � facturer pour cette prestation. Il suffit de s�lectionner les factures qui devront �tre int�gr�s � cette demande de facturation."
        btnRetirerFacture.Text = "xxxxx"
    End Sub

    ''' <summary>
    ''' Read-only view over a caller-supplied collection, which is stored as given rather than
    ''' copied. Summaries are taken from the collection only when bShowBilan is True; otherwise they
    ''' are cleared and the panel is collapsed.
    ''' </summary>
    Public Sub Init(ByVal factCol As FactureCollection, ByVal bShowBilan As Boolean)
        ArgumentNullException.ThrowIfNull(factCol, NameOf(factCol))
        _PrestAttFact = Nothing
        _DemFacturation = Nothing
        _Bord = Nothing
        _BordCvo = Nothing
        _Factures = factCol
        If bShowBilan Then
            UpdateBilans(factCol.ImputationsComptables, factCol.Tarifications)
        Else
            UpdateBilans(Nothing, Nothing)
        End If
        colSelected.Visible = False
        ctlMultiSelect.Visible = False
        txtNbFactMaxToSelect.Visible = False
        dGrid_Factures.ReadOnly = True
        InitForm(bShowBilan)
        Text = "D�tail des factures"
        BanniereTitre = "Liste des factures"
        BanniereTexte = "La liste ci-dessous regroupe l'ensemble des factures figurant dans ce regroupement."
        btnRetirerFacture.Text = "xxxxx"
    End Sub

    ''' <summary>
    ''' Read-only view of a billing request, based on its Copy. This is the only overload that
    ''' leaves _DemFacturation set, so it alone enables the Octagri columns in InitForm and the
    ''' request branch of invoice removal.
    ''' </summary>
    Public Sub Init(ByVal demFacturation As DemandeFacturation)
        ArgumentNullException.ThrowIfNull(demFacturation, NameOf(demFacturation))
        _PrestAttFact = Nothing
        _DemFacturation = demFacturation.Copy
        _Bord = Nothing
        _BordCvo = Nothing
        _Factures = _DemFacturation.Factures
        UpdateBilans(_DemFacturation.ImputationsComptables, _DemFacturation.Tarifications)
        colSelected.Visible = False
        ctlMultiSelect.Visible = False
        txtNbFactMaxToSelect.Visible = False
        dGrid_Factures.ReadOnly = True
        InitForm(True)
        Text = "Demande de facturation - D�tail des factures"
        BanniereTitre = "Liste des factures rattach�e � la demande " & _DemFacturation.LibelleNumeroDemandeComplet
        BanniereTexte = "La liste ci-dessous regroupe l'ensemble des factures rattach�es � cette demande de facturation."
        btnRetirerFacture.Text = "Retirer la facture s�lectionn�e du lot"
    End Sub

    ''' <summary>
    ''' Read-only view of a bordereau, based on its Copy. Leaving _Bord set enables the
    ''' payment-removal branch of btnRetirerFacture_Click.
    ''' </summary>
    Public Sub Init(ByVal bord As Bordereau)
        ArgumentNullException.ThrowIfNull(bord, NameOf(bord))
        _PrestAttFact = Nothing
        _DemFacturation = Nothing
        _Bord = bord.Copy
        _BordCvo = Nothing
        _Factures = _Bord.Factures
        UpdateBilans(_Bord.ImputationsComptables, _Bord.Tarifications)
        colSelected.Visible = False
        ctlMultiSelect.Visible = False
        txtNbFactMaxToSelect.Visible = False
        dGrid_Factures.ReadOnly = True
        InitForm(True)
        Text = "Bordereau - D�tail des factures"
        BanniereTitre = "Liste des factures rattach�e au bordereau {0}".ToFormatInvariant(_Bord.LibelleNumeroBordereauComplet)
        BanniereTexte = "La liste ci-dessous regroupe l'ensemble des factures rattach�es � ce bordereau."
        btnRetirerFacture.Text = "Retirer le paiement s�lectionn� du lot"
    End Sub

    ''' <summary>
    ''' Read-only view of an ATM remittance bordereau. Its entries wrap invoices, so a fresh
    ''' collection is built from each entry's Facture. The summaries are then rebuilt from those
    ''' invoices and cut down to entries flagged IsCvo.
    ''' </summary>
    Public Sub Init(ByVal bordCvo As BordereauAtm)
        ArgumentNullException.ThrowIfNull(bordCvo, NameOf(bordCvo))
        _PrestAttFact = Nothing
        _DemFacturation = Nothing
        _Bord = Nothing
        _BordCvo = bordCvo.Copy
        _Factures = FactureCollection.NewInstance
        ' Factures reads _Factures, which was assigned just above, so the loop fills the new
        ' collection.
        For Each bilCvoFact In _BordCvo.Factures
            Factures.Add(bilCvoFact.Facture)
        Next
        Dim dicImputations As BilanImputationComptaDictionary
        Dim dicTarifications As TarifArticleForStatsDictionary

        dicImputations = New BilanImputationComptaDictionary(Factures)
        ' Keys are gathered in one pass and removed in a second, so the key set is not changed
        ' while it is being enumerated.
        Dim lstKeysToBeDeleted As New List(Of String)
        For Each kvp In dicImputations.Keys
            If dicImputations(kvp).IsCvo = False Then
                lstKeysToBeDeleted.Add(kvp)
            End If
        Next
        For Each kvp In lstKeysToBeDeleted
            dicImputations.Remove(kvp)
        Next
        dicTarifications = New TarifArticleForStatsDictionary(Factures)
        lstKeysToBeDeleted = New List(Of String)
        For Each kvp In dicTarifications.Keys
            If dicTarifications(kvp).IsCvo = False Then
                lstKeysToBeDeleted.Add(kvp)
            End If
        Next
        For Each kvp In lstKeysToBeDeleted
            dicTarifications.Remove(kvp)
        Next

        UpdateBilans(dicImputations, dicTarifications)
        colSelected.Visible = False
        ctlMultiSelect.Visible = False
        txtNbFactMaxToSelect.Visible = False
        dGrid_Factures.ReadOnly = True
        InitForm(True)
        Text = "Bordereau de reversement ATM - D�tail des factures"
        BanniereTitre = "Liste des factures rattach�e au bordereau de reversement ATM {0}".ToFormatInvariant(_BordCvo.LibelleNumeroBordereauAtmComplet)
        BanniereTexte = "La liste ci-dessous regroupe l'ensemble des factures rattach�es � ce bordereau."
        btnRetirerFacture.Text = "xxxxx"
    End Sub

    ''' <summary>
    ''' Sets the Octagri columns, the Octagri link button and the summary panel, then sizes the
    ''' invoice group. It runs after UpdateBilans and before the form is shown.
    ''' </summary>
    Private Sub InitForm(ByVal showBilan As Boolean)
        ' The Octagri columns only exist for billing requests flagged EstDemandeOctagri; every
        ' other source hides them.
        If _DemFacturation IsNot Nothing Then
            colNumeroReferenceCommande.Visible = _DemFacturation.EstDemandeOctagri
            colLibelleCommandeOctagriTotalTtc.Visible = _DemFacturation.EstDemandeOctagri
            btnLinkCdeOctagri.Visible = _DemFacturation.EstDemandeOctagri
        Else
            colNumeroReferenceCommande.Visible = False
            colLibelleCommandeOctagriTotalTtc.Visible = False
            btnLinkCdeOctagri.Visible = False
        End If

        KryptonSplitContainer1.Panel1Collapsed = Not showBilan
        ' Stretches the invoice group to the form's bottom, leaving a 66-pixel margin. For
        ' example, Height 600 and Top 120 give 600 - 120 - 66 = 414.
        grpFactures.Height = Me.Height - grpFactures.Top - 66

    End Sub

    Public ReadOnly Property Factures As FactureCollection
        Get
            Return _Factures
        End Get
    End Property

#Region "Evennements du formulaire"

    ''' <summary>
    ''' Binding is done here rather than in Init, so Init must be called before the form is shown or
    ''' the grid is bound to Nothing.
    ''' </summary>
    Private Sub For_Load(sender As Object, e As EventArgs) Handles Me.Load
        dBindFactures.DataSource = Factures
        CompteElements()
        MajBoutons()
    End Sub

    Private Sub Btn_Fermer_Click(sender As Object, e As EventArgs) Handles Btn_Fermer.Click
        Me.Close()
    End Sub

#End Region

#Region "Evennements du cadre Facture"

    Private Sub Btn_ViewDetail_Click(sender As Object, e As EventArgs) Handles Btn_ViewDetail.Click
        ViewFacture()
    End Sub

    ''' <summary>
    ''' With one Octagri order its link opens directly; with several, a chooser dialog lists them.
    ''' With none, nothing happens, which matches the button being disabled in MajBoutons.
    ''' </summary>
    Private Sub btnLinkCdeOctagri_Click(sender As Object, e As EventArgs) Handles btnLinkCdeOctagri.Click
        Dim fact As Facture
        fact = CType(dBindFactures.Current, Facture)
        If fact IsNot Nothing Then
            If fact.HasCommandesOctagri Then
                If fact.CommandesOctagri.Count = 1 Then
                    ' The object returned by OpenUrl is disposed at once; only the side effect of
                    ' opening the link is used.
                    Using Navigateur.OpenUrl(fact.CommandesOctagri(0).LienHttpOctagri)
                    End Using
                Else
                    Using formList As New ChoixCdeOctagri(Services)
                        formList.Init(fact.CommandesOctagri)
                        formList.ShowDialog(InitialFormPosition.ParentFormCenter, Me)
                    End Using
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removal needs more than one bound row, so a lot is never emptied through this form. Only the
    ''' branch matching the source set by Init runs.
    ''' </summary>
    Private Sub btnRetirerFacture_Click(sender As Object, e As EventArgs) Handles btnRetirerFacture.Click
        Dim fact As Facture
        If dBindFactures.Count > 1 Then
            fact = CType(dBindFactures.Current, Facture)
            If fact IsNot Nothing Then
                If _DemFacturation IsNot Nothing Then
                    ' Request branch: the invoice is detached and saved first. Only then is the
                    ' row dropped, the request's summary recalculated and saved, and the panels
                    ' and counts refreshed.
                    If fact.OterDemandeFacturationEVSAREL Then
                        If fact.SaveToDatabase Then
                            dBindFactures.RemoveCurrent()
                            _DemFacturation.RecalculateBilan()
                            _DemFacturation.SaveToDatabase()
                            UpdateBilans(_DemFacturation.ImputationsComptables, _DemFacturation.Tarifications)
                            CompteElements()
                        End If
                    End If
                End If
                If _Bord IsNot Nothing Then
                    ' Bordereau branch: only the invoice's payments that point at this bordereau
                    ' are unlinked by setting their code to 0. The list is kept so they can be
                    ' relinked later.
                    Dim paiemsRetires = fact.Paiements.Where(Function(p) p.CodeBordereau = _Bord.IdBordereau).ToList()
                    For Each paiem In paiemsRetires
                        paiem.CodeBordereau = 0
                    Next
                    If fact.SaveToDatabase Then
                        ' Position is saved before RemoveCurrent so the invoice can return to the
                        ' same row if the bordereau save fails.
                        Dim position As Integer = dBindFactures.Position
                        dBindFactures.RemoveCurrent()
                        _Bord.CalculerTotaux()
                        If _Bord.SaveToDatabase Then
                            UpdateBilans(_Bord.ImputationsComptables, _Bord.Tarifications)
                            CompteElements()
                        Else
                            ' The bordereau could not be saved: the payments are linked back to it.
                            For Each paiem In paiemsRetires
                                paiem.CodeBordereau = _Bord.IdBordereau
                            Next
                            fact.SaveToDatabase()
                            dBindFactures.Insert(position, fact)
                            dBindFactures.Position = position
                            _Bord.CalculerTotaux()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

#End Region

#Region "Evenements du cadre Selection"

    ''' <summary>
    ''' A maximum of 0 selects every invoice. Otherwise the first N invoices in collection order are
    ''' marked, and invoices already selected further down stay selected. With a maximum of 3,
    ''' nbFact goes 3→2→1→0 and the loop stops after the third invoice.
    ''' </summary>
    Private Sub ctlMultiSelect_SelectAll(ByVal sender As Object, ByVal e As EventArgs) Handles ctlMultiSelect.SelectAll
        If txtNbFactMaxToSelect.Value = 0 Then
            Factures.SelectAll()
        Else
            Dim nbFact As Integer
            nbFact = Convert.ToInt32(txtNbFactMaxToSelect.Value)
            For Each fact In Factures
                fact.Selected = True
                nbFact -= 1
                ' Because the test follows the decrement, a negative maximum still marks the first
                ' invoice before exiting.
                If nbFact <= 0 Then
                    Exit For
                End If
            Next
        End If
        ' ResetBindings makes the grid redraw the Selected values changed directly on the items.
        dBindFactures.ResetBindings(False)
        CompteElements()
    End Sub

    Private Sub ctlMultiSelect_SelectNone(ByVal sender As Object, ByVal e As EventArgs) Handles ctlMultiSelect.SelectNone
        Factures.SelectNone()
        dBindFactures.ResetBindings(False)
        CompteElements()
    End Sub

#End Region
    ''' <summary>
    ''' Stores the summaries and rebinds both summary grids. With Nothing, the binding source gets
    ''' the item type, so the grids keep their columns with no rows.
    ''' </summary>
    Private Sub UpdateBilans(ByVal imputations As BilanImputationComptaDictionary,
                             ByVal tarifications As TarifArticleForStatsDictionary)
        _Imputations = imputations
        _Tarifications = tarifications

        If _Tarifications Is Nothing Then
            dbindTarifications.DataSource = GetType(TarifArticleForStats)
        Else
            ' Tariff rows are ordered by IdTarifArticle so the display order does not depend on
            ' dictionary order.
            dbindTarifications.DataSource = _Tarifications.Values.OrderBy(Function(t) t.IdTarifArticle)
        End If

        If _Imputations Is Nothing Then
            dBindImputationsComptables.DataSource = GetType(BilanImputationCompta)
        Else
            dBindImputationsComptables.DataSource = _Imputations.Values
            Dim sommeTva As Decimal
            ' Collected VAT is the sum of SommeTva over all imputations, formatted with two
            ' decimals: 12.50 and 7.30 show as 19.80. When imputations are Nothing, the text box
            ' is left unchanged.
            sommeTva = _Imputations.Values.Sum(Function(iTva) iTva.SommeTva)
            txtTvaCollectee.Text = sommeTva.ToCurrencyString(2)
        End If
    End Sub

    ''' <summary>
    ''' Opens the invoice editor on the current row. The update handler is attached only while the
    ''' dialog is open, so edits made there reach Factures through MajFacture_FactureUpdated.
    ''' </summary>
    Private Sub ViewFacture()
        If dBindFactures.Current IsNot Nothing Then
            CursorSetHourglass()
            Dim fact As Facture
            fact = CType(dBindFactures.Current, Facture)
            Using formDetail As New MajFacture(Services)
                AddHandler formDetail.FactureUpdated, AddressOf MajFacture_FactureUpdated
                formDetail.Init(fact)
                formDetail.ShowDialog(InitialFormPosition.ParentFormCenter, Me)
                RemoveHandler formDetail.FactureUpdated, AddressOf MajFacture_FactureUpdated
            End Using
            CursorSetDefaut()
        End If
    End Sub

    ''' <summary>
    ''' The remove button is shown only for request and bordereau sources. It is enabled only when
    ''' the lot is not validated and still holds more than one invoice (request) or payment
    ''' (bordereau).
    ''' </summary>
    Private Sub MajBoutons()
        btnRetirerFacture.Visible = _DemFacturation IsNot Nothing Or _Bord IsNot Nothing
        Dim fact As Facture
        fact = CType(dBindFactures.Current, Facture)

        If fact Is Nothing Then
            btnLinkCdeOctagri.Enabled = False
            btnRetirerFacture.Enabled = False
        Else
            btnLinkCdeOctagri.Enabled = fact.HasCommandesOctagri
            If _DemFacturation IsNot Nothing Then
                btnRetirerFacture.Enabled = Not _DemFacturation.HasValidation And _DemFacturation.NombreFactures > 1
            ElseIf _Bord IsNot Nothing Then
                btnRetirerFacture.Enabled = Not _Bord.HasValidation And _Bord.NombrePaiements > 1
            Else
                btnRetirerFacture.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' The visibility of the multi-select control tells the modes apart: selection mode also
    ''' reports the selected count and feeds the control its row count. Buttons are refreshed after
    ''' each count.
    ''' </summary>
    Protected Overrides Sub OnCompteElements(ByVal e As EventArgs)
        MyBase.OnCompteElements(e)
        If ctlMultiSelect.Visible Then
            ctlMultiSelect.LinkedElementsCount = dBindFactures.Count
            StatusSetInfo(FormIcons.Information, "Nb factures : {0} - Nb factures s�lectionn�es : {1}", Factures.Count, Factures.NombreTotalSelectionne)
        Else
            StatusSetInfo(FormIcons.Information, "Nb factures : {0}", Factures.Count)
        End If
        MajBoutons()
    End Sub


    ''' <summary>
    ''' An Action of 0 leaves the collection untouched and only refreshes the grid. Argument and
    ''' collection-update errors are shown to the user instead of being raised.
    ''' </summary>
    Private Sub MajFacture_FactureUpdated(sender As Object, e As FactureUpdatedEventArgs)
        Try
            If e.Action <> 0 Then
                Factures.UpdateElement(e.CurrentFacture, e.Action)
            End If
            dBindFactures.ResetBindings(False)
        Catch exArgNull As ArgumentNullException
            UserMessage.MessageException(exArgNull)
        Catch exUpdate As UpdateEntityCollectionException(Of Facture)
            UserMessage.MessageException(exUpdate)
        End Try
    End Sub

#Region "Tableau des factures"

    Private Sub dGrid_Factures_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles dGrid_Factures.DoubleClick
        ViewFacture()
    End Sub


    ''' <summary>
    ''' Check box edits are committed at once, so Selected changes and the counts update on the
    ''' click rather than when the cell loses focus.
    ''' </summary>
    Private Sub dGrid_Factures_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dGrid_Factures.CurrentCellDirtyStateChanged
        If TypeOf CType(sender, DataGridView).CurrentCell Is DataGridViewCheckBoxCell Then
            dGrid_Factures.CommitEdit(DataGridViewDataErrorContexts.Commit)
            CompteElements()
            dBindFactures.ResetCurrentItem()
        End If
    End Sub

    Private Sub dGrid_Factures_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dGrid_Factures.CellFormatting
        Dim fact As Facture
        If e.ColumnIndex < 0 Or e.RowIndex < 0 Then Exit Sub
        fact = CType(dGrid_Factures.Rows(e.RowIndex).DataBoundItem, Facture)
        If fact Is Nothing Then Exit Sub

        ' Only the Octagri order total column is styled. It turns pink when the invoice has
        ' Octagri orders whose amounts are flagged as inconsistent.
        Select Case dGrid_Factures.Columns(e.ColumnIndex).Name
            Case "colLibelleCommandeOctagriTotalTtc"
                'Style pour le champ "Total demand� de la commande a facturer"
                If fact.HasCommandesOctagri And fact.CommandesOctagriMontantIncoherent Then
                    e.CellStyle.BackColor = Color.LightPink
                    e.CellStyle.ForeColor = Color.DarkRed
                    e.CellStyle.SelectionBackColor = Color.Pink
                    e.CellStyle.SelectionForeColor = Color.White
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Button states depend on the current invoice, so they are recomputed whenever the current row
    ''' changes.
    ''' </summary>
    Private Sub dBindFactures_CurrentChanged(sender As Object, e As EventArgs) Handles dBindFactures.CurrentChanged
        MajBoutons()
    End Sub

#End Region

End Class
End Namespace
