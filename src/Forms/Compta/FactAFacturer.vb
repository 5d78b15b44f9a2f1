' Lists the services waiting to be invoiced for the chosen year, Organisme and invoice type, lets
' the user pick invoices for each service, and starts a billing request from the picked invoices.
' Load fills the year control and the type combo. FormLoaded and every change of year, Organisme
' or type call LoadPrestations. LoadPrestations fills the two collection fields, binds the grid
' and calls CompteElements. The OnCompteElements override then updates the status bar and calls
' MajAffiche, which syncs the warning panel, the selected counter and the create button. Invoices
' are picked per service through a context menu on the grid's select column.
Imports GallaTor.Extensions
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports GallaTor.UI.Core
Imports GallaTor.UI.Specialized
Imports GallaTor.UI.Specialized.Core
Imports GallaTor.Winforms.Core
Imports GallaTor.Winforms.KryptonToolkit.Forms
Imports Lordaren.Core.Entities
Imports Lordaren.Facturation.Objets
Imports Lordaren.InterServices.Objets

Namespace Forms.Compta
Public Class FactAFacturer
    Inherits BaseForm

    ''' <summary>
    ''' Current services, sorted by LibellePrestation and bound to the grid; FacturesSelected and
    ''' NombreFacturesSelected are read from it. Nothing when the year, Organisme or type is
    ''' missing.
    ''' </summary>
    Private _PrestationsAttente As AttenteFacturationCollection
    ''' <summary>
    ''' Items still to invoice on earlier years, loaded with the current list but not filtered by
    ''' type; drives the warning panel and the detail dialog.
    ''' </summary>
    Private _OldPrestationsAttente As AttenteFacturationCollection

    '=========================================================================
#Region " Constructeur et initialisation "
	'=========================================================================

	''' <summary> Constructeur </summary>
	Public Sub New(ByVal services As IServiceProvider)
        ' The service provider kept by the base form is handed on to every child dialog through
        ' Me.Services.
        MyBase.New(services)

        ' Cet appel est requis par le concepteur.
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' LoadPrestations does nothing while Loaded is False, so this handler performs the first data
    ''' load once the form reports itself loaded.
    ''' </summary>
    Private Sub FactAFacturer_FormLoaded(sender As Object, e As EventArgs) Handles Me.FormLoaded
        Me.LoadPrestations()
    End Sub

    Private Sub For_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The type combo is built after the years because the offered types depend on the selected
        ' year.
        Me.ctlAnnee.FillAnnees(2000)
        LoadCombos()
    End Sub

#End Region

    '=========================================================================
#Region " Methodes privées "
    '=========================================================================

    Private Sub Btn_CreerDemandeFact_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_CreerDemandeFact.Click
        ' Nothing here means a filter was missing at the last load, so there is nothing to bill.
        If (Me._PrestationsAttente Is Nothing) Then Return

        ' Selected invoices gathered across every service in the list, not just the current row.
        Dim ListeAFacturer As FactureCollection = Me._PrestationsAttente.FacturesSelected
        Dim TypeFacture As RefFacturationDivers = DirectCast(Me.cmbTypeFacture.SelectedModel, RefFacturationDivers)

        ' Returns without any message when nothing is selected or a filter is missing.
        If (ListeAFacturer.Count = 0 Or Me.ctlAnnee.Annee Is Nothing Or Me.ctlOrganisme.Organisme Is Nothing Or TypeFacture Is Nothing) Then Return

        ' In January the selected year (as ToOldAnnee) becomes the billing year; in any other
        ' month the current calendar year is used, whatever year is selected.
        Dim anneeFact As Annee
        If DateTime.Now.Month = 1 Then
            anneeFact = Me.ctlAnnee.Annee.ToOldAnnee
        Else
            anneeFact = New Annee(DateTime.Now)
        End If

        '
        ' Compte le nombre de factures par tiers
        '
        Me.CursorSetHourglass()

        ' Counts invoices per tiers key. Producteur and ProprietaireVigneron are keyed by
        ' NumeroDetenteur, other types by Numero. Invoices without a Tiers or NumeroTiers are not
        ' counted.
        Dim nbParTiers As New Dictionary(Of String, Integer)

        For Each item As Facture In ListeAFacturer
            If (item.Tiers Is Nothing = False) Then
                Dim ident As IdentifiantTiers = item.Tiers.NumeroTiers
                If (ident Is Nothing = False) Then
                    If ident.TypeTiers = TypeTiersEnum.Producteur Or ident.TypeTiers = TypeTiersEnum.ProprietaireVigneron Then
                        If (nbParTiers.ContainsKey(ident.NumeroDetenteur) = False) Then
                            nbParTiers.Add(ident.NumeroDetenteur, 0)
                        End If
                        nbParTiers(ident.NumeroDetenteur) += 1
                    Else
                        If (nbParTiers.ContainsKey(ident.Numero) = False) Then
                            nbParTiers.Add(ident.Numero, 0)
                        End If
                        nbParTiers(ident.Numero) += 1
                    End If
                End If
            End If
        Next

        ' Number of keys holding more than one invoice, e.g. counts {A:2, B:1, C:3} give 2.
        Dim nbTiers As Integer = nbParTiers.Where(Function(t) t.Value > 1).Count

        Me.CursorSetDefaut()

        '
        ' Message de confirmation
        '
        If (nbTiers > 0) Then
            ' The warning is shown only when some tiers has several invoices; answering No
            ' cancels, and nbTiers fills the {0} placeholder.
            Dim response As UserMessageResponse = UserMessage.MessageQuestion(MessageQuestionType.YesNo, _
                                                    "Plusieurs factures pour le même tiers", _
                                                    "Dans votre sélection, il y a {0} tier(s) qui ont plus d'une facture." & Environment.NewLine & _
                                                    "Selon le type de facturation, il se peut que la comptabilité va regrouper ces factures sous un même titre." & Environment.NewLine & _
                                                    "Voulez-vous vraiment créer cette demande de facturation avec ces éléments ?", _
                                                    nbTiers)
            If (response = UserMessageResponse.No) Then Return
        End If

        '
        ' On crée la demande
        '
        Using formDemande As New CreerDemFact(Me.Services)
            ' The dialog receives the selection, the type, the selected year, the billing year
            ' computed above and the Organisme. The list is reloaded afterwards whatever the
            ' dialog did, so the grid reflects the current state.
            formDemande.Init(ListeAFacturer, TypeFacture, Me.ctlAnnee.Annee.ToOldAnnee, anneeFact, Me.ctlOrganisme.Organisme)
            formDemande.ShowDialog(InitialFormPosition.CenterOnBaseFormControl, Me)
        End Using

        Me.LoadPrestations()
    End Sub

    Private Sub btn_DetailOldElements_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_DetailOldElements.Click
        ' Shows the earlier-year items with the selected year for context.
        Using formProp As New DetailOldAFacturer(Me.Services)
            formProp.Init(Me._OldPrestationsAttente, Me.ctlAnnee.Annee.ToOldAnnee)
            formProp.ShowDialog(InitialFormPosition.CenterOnBaseFormControl, Me)
        End Using
    End Sub

    Private Sub Btn_Fermer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Fermer.Click
        Me.Close()
    End Sub

    Private Sub dGridPrestations_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dGridPrestations.CellClick
        ' Header cells report -1 as their row or column index and are ignored.
        If (e.ColumnIndex = -1 Or e.RowIndex = -1) Then Return

        ' Gestion du menu sur la case de sélection
        If (dGridPrestations.Columns(e.ColumnIndex).Name = "Col_SelectButton") Then
            ' The menu opens only when the button is visible, which CellFormatting allows only for
            ' services that have invoices.
            Dim CaseMenu As GallaTor.Winforms.KryptonToolkit.Controls.DataGridViewEnhancedButtonCell = CType(dGridPrestations.Rows(e.RowIndex).Cells(e.ColumnIndex), GallaTor.Winforms.KryptonToolkit.Controls.DataGridViewEnhancedButtonCell)
            If (CaseMenu.ButtonVisible = True) Then
                Me.cmenuSelect.Show(CaseMenu, Krypton.Toolkit.KryptonContextMenuPositionH.Left, Krypton.Toolkit.KryptonContextMenuPositionV.Top)
            End If
        End If
    End Sub

    Private Sub dGridPrestations_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dGridPrestations.CellFormatting
        If (e.ColumnIndex < 0 Or e.RowIndex < 0) Then Return

        ' Rows without a bound AttenteFacturation keep their default style.
        Dim Prest As AttenteFacturation = DirectCast(dGridPrestations.Rows(e.RowIndex).DataBoundItem, AttenteFacturation)

        If (Prest Is Nothing = False) Then
            Select Case dGridPrestations.Columns(e.ColumnIndex).Name
                ' Green when no invoice of the service is left unselected, salmon when at least
                ' one is.
                Case "Col_NbFactures"
                    If (Prest.NombreFacturesUnselected = 0) Then
                        e.CellStyle.BackColor = Color.LightGreen
                        e.CellStyle.ForeColor = Color.DarkGreen
                        e.CellStyle.SelectionBackColor = Color.Green
                        e.CellStyle.SelectionForeColor = Color.White
                    Else
                        e.CellStyle.BackColor = Color.LightSalmon
                        e.CellStyle.ForeColor = Color.DarkRed
                        e.CellStyle.SelectionBackColor = Color.Salmon
                        e.CellStyle.SelectionForeColor = Color.White
                    End If

                Case "Col_SelectButton"
                    e.CellStyle.BackColor = Color.LightGray
                    e.CellStyle.SelectionBackColor = Color.Gray
                    Dim CaseMenu As GallaTor.Winforms.KryptonToolkit.Controls.DataGridViewEnhancedButtonCell = CType(dGridPrestations.Rows(e.RowIndex).Cells(e.ColumnIndex), GallaTor.Winforms.KryptonToolkit.Controls.DataGridViewEnhancedButtonCell)
                    ' Hides the menu button for services with no invoices, which also blocks
                    ' CellClick from opening the menu.
                    CaseMenu.ButtonVisible = (Prest.NombreFactures <> 0)

                Case "Col_NbSelected"
                    ' Inverse colouring of the invoice count: green when none is selected, salmon
                    ' when some are.
                    If (Prest.NombreFacturesSelected = 0) Then
                        e.CellStyle.BackColor = Color.LightGreen
                        e.CellStyle.ForeColor = Color.DarkGreen
                        e.CellStyle.SelectionBackColor = Color.Green
                        e.CellStyle.SelectionForeColor = Color.White
                    Else
                        e.CellStyle.BackColor = Color.LightSalmon
                        e.CellStyle.ForeColor = Color.DarkRed
                        e.CellStyle.SelectionBackColor = Color.Salmon
                        e.CellStyle.SelectionForeColor = Color.White
                    End If
            End Select
        End If
    End Sub

    Protected Overrides Sub OnCompteElements(ByVal e As EventArgs)
        MyBase.OnCompteElements(e)
        ' Runs on every CompteElements call: shows the row count of the binding source, then
        ' refreshes the panel and buttons.
        Me.StatusSetInfo(FormIcons.Information, "Nb de prestations : {0}", Me.dBindPrestNbToFact.Count)
        Me.MajAffiche()
    End Sub

    Private Sub LoadCombos()
        ' Without a year no type can be offered, so the combo is emptied.
        If (Me.ctlAnnee.Annee Is Nothing) Then
            Me.cmbTypeFacture.Clear()
            Return
        End If

        Dim lstTypes As List(Of String)
        ' Years before 2022 offer codes O, F and P from the FATYFA reference; later years offer
        ' only O.
        If (Me.ctlAnnee.Annee < 2022) Then
            lstTypes = New List(Of String) From {"O", "F", "P"}
        Else
            lstTypes = New List(Of String) From {"O"}
        End If

        Dim lstCombo As New RefDiversComboItemCollection
        For Each item As RefFacturationDivers In RefFacturationDiversCollection.Load("FATYFA", lstTypes)
            lstCombo.Add(item)
        Next

        Me.cmbTypeFacture.Initialize(lstCombo)
    End Sub

    Private Sub LoadPrestations()
        ' Change events raised while the form is still initializing stop here, so data is loaded
        ' only once the form reports itself loaded.
        If (Me.Loaded = False) Then Return

        Dim TypeFacture As RefFacturationDivers = DirectCast(Me.cmbTypeFacture.SelectedModel, RefFacturationDivers)

        '
        ' Efface les éléments d'info
        '
        Me.ResetActions()

        '
        ' Charge la liste des prestations
        '
        If (Me.ctlAnnee.Annee Is Nothing) Or (Me.ctlOrganisme.Organisme Is Nothing) Or (TypeFacture Is Nothing) Then
            ' Both collections are cleared together, so MajAffiche hides the warning and disables
            ' the button.
            Me._PrestationsAttente = Nothing
            Me._OldPrestationsAttente = Nothing
        Else
            ' The base-form event handler is passed to the load so the query and loading steps can
            ' reach it.
            Me._PrestationsAttente = AttenteFacturationCollection.Load(Me.ctlAnnee.Annee.ToOldAnnee, TypeFacture.ValRef, Me.ctlOrganisme.Organisme, AddressOf Me.HandleBaseFormEvents)
            ' The loaded list is re-wrapped in alphabetical order of LibellePrestation so the grid
            ' shows services sorted.
            Me._PrestationsAttente = AttenteFacturationCollection.NewInstance(Me._PrestationsAttente.OrderBy(Function(att) att.LibellePrestation))

            Me._OldPrestationsAttente = AttenteFacturationCollection.LoadOldElements(Me.ctlAnnee.Annee.ToOldAnnee, Me.ctlOrganisme.Organisme, AddressOf Me.HandleBaseFormEvents)
        End If

        '
        ' Affiche le resultat
        '
        If (Me._PrestationsAttente Is Nothing) Then
            ' Binding to the item type keeps the grid's columns while showing no rows.
            Me.dBindPrestNbToFact.DataSource = GetType(AttenteFacturation)
        Else
            Me.dBindPrestNbToFact.DataSource = Me._PrestationsAttente
        End If
        ' False refreshes the values only; the column schema is left as is.
        Me.dBindPrestNbToFact.ResetBindings(False)

        '
        ' Compte les elements   
        '
        Me.CompteElements()
    End Sub

    Private Sub MajAffiche()
        '
        ' Affichage de l'avertissement des factures à faire sur les anciennes années
        '
        If (Me._OldPrestationsAttente Is Nothing) OrElse (Me._OldPrestationsAttente.Count = 0) Then
            Me.pan_WarningOldElements.Visible = False
        Else
            ' Total invoices left on earlier years, e.g. two services with 3 and 4 invoices give
            ' 7.
            Dim nbOld As Integer = Me._OldPrestationsAttente.Sum(Function(p) p.NombreFactures)
            Me.lbl_WarnOldElements.Text = "Il subsiste {0} élément(s) à facturer sur des années antérieures à {1}.".ToFormatInvariant(nbOld, Me.ctlAnnee.Annee.Notation4Chiffres)
            Me.pan_WarningOldElements.Visible = True
        End If

        '
        ' Boutons
        '
        If Me._PrestationsAttente Is Nothing Then
            Me.Btn_CreerDemandeFact.Enabled = False
            Me.txtFacturesSelected.Value = 0

        Else
            ' Count across all services; the create button is enabled only when at least one
            ' invoice is selected.
            Dim countSelected As Integer = Me._PrestationsAttente.NombreFacturesSelected
            Me.txtFacturesSelected.Value = countSelected
            Me.Btn_CreerDemandeFact.Enabled = (countSelected > 0)
        End If
    End Sub

    Protected Overrides Sub BeginExecQueryAction(e As GallaTor.Data.BeginExecQueryEventArgs)
        MyBase.BeginExecQueryAction(e)
        ' Status text shown while the query runs.
        Me.StatusSetInfo(FormIcons.Loupe, "Recherche des factures à faire par prestation ...")
    End Sub

    Protected Overrides Sub BeginLoadDataAction(e As GallaTor.Data.BeginLoadDataEventArgs)
        MyBase.BeginLoadDataAction(e)
        ' Status text shown while results are being loaded.
        Me.StatusSetInfo(FormIcons.Import, "Chargement des prestations ...")
    End Sub

#End Region

    '=========================================================================
#Region " Gestion evenements sur controles "
    '=========================================================================

    Private Sub cmbTypeFacture_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTypeFacture.ValueChanged
        ' Each type carries its own list of services, so the list is reloaded.
        Me.LoadPrestations()
    End Sub

    Private Sub dBindPrestNbToFact_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dBindPrestNbToFact.CurrentChanged
        ' Keeps the counter and button in step as the current row moves.
        Me.MajAffiche()
    End Sub

    Private Sub ctlAnnee_AnneeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlAnnee.AnneeChanged
        ' Types are rebuilt first because the type list depends on the year, then the services are
        ' reloaded.
        LoadCombos()
        Me.LoadPrestations()
    End Sub

    Private Sub ctlOrganisme_OrganismeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlOrganisme.OrganismeChanged
        ' A new Organisme gives a different list of services.
        Me.LoadPrestations()
    End Sub

#End Region

    '=========================================================================
#Region " Traitements sur la grille "
    '=========================================================================

    Private Sub comSelectAll_Execute(ByVal sender As Object, ByVal e As System.EventArgs) Handles comSelectAll.Execute
        Dim currentPrest As AttenteFacturation = DirectCast(Me.dBindPrestNbToFact.Current, AttenteFacturation)
        If (currentPrest Is Nothing = False) Then
            ' Selects every invoice of the current service only; CompteElements then refreshes the
            ' counts and buttons.
            currentPrest.FacturesSelectAll()
            Me.CompteElements()
        End If
    End Sub

    Private Sub comSelectNone_Execute(ByVal sender As Object, ByVal e As System.EventArgs) Handles comSelectNone.Execute
        Dim currentPrest As AttenteFacturation = DirectCast(Me.dBindPrestNbToFact.Current, AttenteFacturation)
        If (currentPrest Is Nothing = False) Then
            ' Clears the selection of the current service only.
            currentPrest.FacturesSelectNone()
            Me.CompteElements()
        End If
    End Sub

    Private Sub comSelect_Execute(ByVal sender As Object, ByVal e As System.EventArgs) Handles comSelect.Execute
        Dim currentPrest As AttenteFacturation = DirectCast(Me.dBindPrestNbToFact.Current, AttenteFacturation)
        ' The detail dialog is not opened for a service with no invoices.
        If (currentPrest Is Nothing OrElse currentPrest.NombreFactures = 0) Then Return

        Me.CursorSetHourglass()
        Me.StatusSetInfo(FormIcons.Ouvrir, "Chargement et ouverture du détail des factures en cours ...")

        '
        ' Charge les factures dans les prestations
        '
        Dim newFactures As FactureCollection = Nothing
        Using formDetail As New DetailLot(Me.Services)
            ' The status and cursor are reset before the modal dialog opens so they do not linger
            ' while it is shown.
            Me.ResetAllStatusInfo()
            Me.CursorSetDefaut()
            formDetail.Init(currentPrest)
            formDetail.ShowDialog(InitialFormPosition.CenterOnBaseFormControl, Me)
            ' Factures is read before the dialog is disposed; it stays Nothing when the dialog
            ' returns none, which leaves the selection unchanged.
            newFactures = formDetail.Factures
        End Using

        If (newFactures Is Nothing = False) Then
            ' Selected invoices keyed by IdFacture. Each invoice of the service is then selected
            ' only if its id is present, e.g. a selection with ids 12 and 15 over a service
            ' holding 12, 14 and 15 unselects 14. ToDictionary throws if the same IdFacture is
            ' selected twice.
            Dim newFacturesSelected As Dictionary(Of Integer, Facture) = newFactures.SelectedItems.ToDictionary(Function(f) f.IdFacture)
            For Each prestFacture As Facture In currentPrest.Factures
                prestFacture.Selected = newFacturesSelected.ContainsKey(prestFacture.IdFacture)
            Next
        End If

        ' Refreshes the grid's counts and colours after the selection changed.
        Me.dBindPrestNbToFact.ResetBindings(False)
        Me.CompteElements()
    End Sub

    Private Sub comMettrePrelevement_Execute(ByVal sender As Object, ByVal e As System.EventArgs) Handles comMettrePrelevement.Execute
        Dim currentPrest As AttenteFacturation = DirectCast(Me.dBindPrestNbToFact.Current, AttenteFacturation)
        If (currentPrest Is Nothing = False) Then
            Dim nbMaj As Integer = 0
            Dim indexFact As Integer = 0

            Me.CursorSetHourglass()
            Me.StatusSetInfo(FormIcons.Ouvrir, "Vérification et mise à jour des factures vis-à-vis du prélèvement automatique ...")

            ' The bar is sized to NombreFactures and moves one step per invoice.
            Me.ProgressBarInitialize(currentPrest.NombreFactures)
            For Each factureItem As Facture In currentPrest.Factures
                indexFact += 1
                Me.ProgressBarSetValue(indexFact)

                ' Counts the invoices for which DeterminerPrelevementAuto returns True; that count
                ' is reported to the user as the number modified.
                If factureItem.SpecializedEntity.DeterminerPrelevementAuto = True Then
                    nbMaj += 1
                End If
            Next

            Me.ResetAllStatusInfo()
            Me.CursorSetDefaut()

            UserMessage.MessageInformation("Mise à niveau des factures", "Le traitement a modifié le type pour {0} factures.", nbMaj)
            ' Reloads the list so the grid shows the updated invoices.
            Me.LoadPrestations()
            Me.CompteElements()
        End If
    End Sub

#End Region



End Class
End Namespace
