' Shows a grid of billing requests for the year and organisation picked in two selector controls,
' and lets an embedded editor control act on the selected request. The form loads the list into
' _Demandes and binds it through dBind_Demandes. A double-click hands the current row to the
' editor, and the editor raises events back to the form. The form then replaces, removes or
' reloads the matching list item by its ObjectId and recounts the rows. Changing the year or the
' organisation resets the editor and reloads the whole list.
Imports GallaTor
Imports GallaTor.Objets
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports GallaTor.Extensions
Imports Lordaren.Facturation.Objets
Imports Lordaren.InterServices.Objets
Imports Lordaren.Octagri.Process
Imports GallaTor.Data
Imports GallaTor.UI.Core

Namespace Forms.Compta

    Public NotInheritable Class GestDemFact

        Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

#Region "Variables"

        ''' <summary>
        ''' Collection behind dBind_Demandes; LoadDemandes replaces it wholesale, while the editor's
        ''' events patch single items in place.
        ''' </summary>
        Private _Demandes As DemandeFacturationCollection

#End Region

#Region "Constructeurs"

        ''' <summary>
        ''' Starts _Demandes as an empty collection so the grid has a valid source before any data
        ''' is loaded.
        ''' </summary>
        Public Sub New(services As IServiceProvider)
            MyBase.New(services)

            ' Cet appel est requis par le concepteur.
            InitializeComponent()

            ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
            _Demandes = DemandeFacturationCollection.NewInstance
        End Sub

#End Region

#Region "Initialisation de la page"

        ''' <summary>
        ''' Passes the set of third-party anomalies to ignore straight through to the editor
        ''' control.
        ''' </summary>
        Public Sub Init(ByVal ignoredAnomaliesSet As AnomalieTiersSet)
            ucFactureMajDemFact.Init(ignoredAnomaliesSet)
        End Sub

#End Region

#Region "Chargement de la page"

        ''' <summary>
        ''' Loading is deferred to FormLoaded because LoadDemandes does nothing until Me.Loaded is
        ''' true.
        ''' </summary>
        Private Sub For_FormLoaded(ByVal sender As Object, ByVal e As EventArgs) Handles Me.FormLoaded
            LoadDemandes()
        End Sub

        ''' <summary>
        ''' The order sets up an empty grid: years from 2004 are offered, the editor's progress
        ''' events are routed to this form, columns are shown or hidden, then the still-empty
        ''' collection is bound.
        ''' </summary>
        Private Sub For_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
            ctlAnnee.FillAnnees(2004)
            Me.ConnectBaseFormEvents(ucFactureMajDemFact)
            MajAffiche()
            InitDemandes()
            dBind_Demandes.DataSource = _Demandes
        End Sub

#End Region

        ''' <summary>
        ''' Undoes the ConnectBaseFormEvents wiring made in For_Load.
        ''' </summary>
        Private Sub GestDemFact_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
            Me.DisconnectBaseFormEvents(ucFactureMajDemFact)
        End Sub

        ''' <summary>
        ''' Only a double-click loads a request into the editor; merely moving the selection clears
        ''' it through CurrentChanged.
        ''' </summary>
        Private Sub dGrid_DemFact_DoubleClick(sender As Object, e As EventArgs) Handles dGrid_DemFact.DoubleClick
            Dim currentDemande As DemandeFacturation

            currentDemande = TryCast(dBind_Demandes.Current, DemandeFacturation)
            If currentDemande IsNot Nothing Then
                ucFactureMajDemFact.LoadDemandeFacturation(currentDemande)
            End If
        End Sub

        ''' <summary>
        ''' Greys out cells that do not apply to a row: the Octagri columns for non-Octagri requests
        ''' and the due and settlement date columns for non-direct-debit requests. Header cells have
        ''' a negative index and are skipped.
        ''' </summary>
        Private Sub dGrid_DemFact_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dGrid_DemFact.CellFormatting
            Dim currentDemande As DemandeFacturation
            If (e.ColumnIndex >= 0 And e.RowIndex >= 0) Then
                currentDemande = dGrid_DemFact.Rows(e.RowIndex).DataBoundItem()
                If (currentDemande IsNot Nothing) Then
                    Select Case dGrid_DemFact.Columns(e.ColumnIndex).Name
                        Case "colLibelleNombreCommandesOctagriValides", "colIconeCommandesOctagriCompletes"
                            If Not currentDemande.EstDemandeOctagri Then
                                e.CellStyle.BackColor = Color.LightGray
                                e.CellStyle.SelectionBackColor = Color.Gray
                            End If
                        Case "colDateEcheance", "colDateReglement"
                            If Not currentDemande.EstDemandePrelevement Then
                                e.CellStyle.BackColor = Color.LightGray
                                e.CellStyle.SelectionBackColor = Color.Gray
                            End If
                    End Select
                End If
            End If
        End Sub

#Region "Fermeture de la page"

        Private Sub Btn_Fermer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Fermer.Click
            Me.Close()
        End Sub

#End Region

        Private Sub btnReloadOctagri_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReloadOctagri.Click
            LoadDemandes()
        End Sub

        ''' <summary>
        ''' Clears the editor whenever the current row changes, so it never shows a request other
        ''' than the selected one.
        ''' </summary>
        Private Sub dBind_Demandes_CurrentChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dBind_Demandes.CurrentChanged
            ucFactureMajDemFact.Reset()
        End Sub

        ''' <summary>
        ''' With AutoGenerateColumns off, only the columns defined on the grid are shown.
        ''' </summary>
        Private Sub InitDemandes()
            dGrid_DemFact.AutoGenerateColumns = False
            dGrid_DemFact.DataSource = dBind_Demandes
            ucFactureMajDemFact.Reset()
        End Sub

        ''' <summary>
        ''' Works out which optional columns and buttons to show from the chosen year and the
        ''' organisation's accounting options. If the year, the organisation or its accounting is
        ''' missing, every flag keeps its default False and all optional columns are hidden.
        ''' </summary>
        Private Sub MajAffiche()
            Dim premierJour As Date
            Dim currentComptabilite As Comptabilite
            Dim currentOptions As OptionsComptabilite
            Dim isMuse As Boolean
            Dim usesOctagri As Boolean
            Dim isPrelevement As Boolean

            If ctlAnnee.Annee IsNot Nothing And ctlOrganisme.Organisme IsNot Nothing Then
                premierJour = ctlAnnee.Annee.PremierJour
                currentComptabilite = ctlOrganisme.Organisme.Comptabilite
                If (currentComptabilite IsNot Nothing) Then
                    currentOptions = currentComptabilite.GetOptions(premierJour)
                    isMuse = currentOptions.EstComptabiliteMuse
                    ' Years before 2021 never show Octagri columns, whatever the options say.
                    If (ctlAnnee.Annee < 2021) Then
                        usesOctagri = False
                    Else
                        usesOctagri = currentOptions.UsesOctagri
                    End If
                End If
                ' Direct-debit date columns need Muse accounting and a year up to 2021. For
                ' example, 2021 with Muse gives True, while 2022 with Muse gives False.
                isPrelevement = isMuse And ctlAnnee.Annee <= 2021
            End If

            colDateEcheance.Visible = isPrelevement
            colDateReglement.Visible = isPrelevement
            colLibelleNombreCommandesOctagriValides.Visible = usesOctagri
            colIconeCommandesOctagriCompletes.Visible = usesOctagri
            colNombreTitresRenseignes.Visible = isMuse
            colIconeTitresCompletes.Visible = isMuse
            btnReloadOctagri.Visible = usesOctagri

            ' Triggers OnCompteElements so the row count is refreshed after the columns change.
            MyBase.CompteElements()
        End Sub

        ''' <summary>
        ''' Reloads the list from the data layer for the current year and organisation. Loading
        ''' progress is reported through HandleBaseFormEvents, which leads to the
        ''' BeginExecQueryAction and BeginLoadDataAction overrides below.
        ''' </summary>
        Private Sub LoadDemandes()
            Dim newDemandes As DemandeFacturationCollection

            If Me.Loaded Then
                If (ctlAnnee.Annee IsNot Nothing And ctlOrganisme.Organisme IsNot Nothing) Then
                    Me.ResetActions()
                    newDemandes = DemandeFacturationCollection.Load(ctlAnnee.Annee.ToOldAnnee, ctlOrganisme.Organisme, True, False, New EventHandler(Of DataProcessingEventArgs)(AddressOf Me.HandleBaseFormEvents))
                    ' A Nothing result becomes an empty collection, so the grid is cleared instead
                    ' of keeping stale rows.
                    If newDemandes Is Nothing Then
                        newDemandes = DemandeFacturationCollection.NewInstance
                    End If
                    ' Set before binding, so removals made by this form, such as RemoveAt after a
                    ' reported deletion, run with this option off.
                    newDemandes.DeleteOnListRemove = False
                    Me._Demandes = newDemandes
                    dBind_Demandes.DataSource = _Demandes
                    ' InitDemandes also resets the editor, dropping any request it held from the
                    ' previous list.
                    InitDemandes()
                    MajAffiche()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Shows the bound row count in both the text box and the status bar.
        ''' </summary>
        Protected Overrides Sub OnCompteElements(ByVal e As EventArgs)
            MyBase.OnCompteElements(e)
            Txt_NbDemandes.Text = dBind_Demandes.Count.ToNumberInvariantString
            MyBase.StatusSetInfo(FormIcons.Information, "Nb demandes : {0}", dBind_Demandes.Count)
        End Sub

        ''' <summary>
        ''' Keeps the list in step with changes saved in the editor. The request is matched by
        ''' ObjectId, and an index of -1 means it is not in the list, so nothing changes. A
        ''' modification replaces the item and a deletion removes it; the current item is then
        ''' refreshed and the rows recounted.
        ''' </summary>
        Private Sub ucFactureMajDemFact_DemandeFacturationUpdated(ByVal sender As Object, ByVal e As DemandeFacturationUpdatedEventArgs) Handles ucFactureMajDemFact.DemandeFacturationUpdated
            Dim index As Integer

            If e.CurrentDemandeFacturation IsNot Nothing Then
                index = _Demandes.FindObjectIndexByGuid(e.CurrentDemandeFacturation.ObjectId)
                If (index <> -1) Then
                    If (e.Action = ActionRealiseSurObjet.Modification) Then
                        _Demandes(index) = e.CurrentDemandeFacturation
                    ElseIf (e.Action = ActionRealiseSurObjet.Suppression) Then
                        _Demandes.RemoveAt(index)
                    End If
                    dBind_Demandes.ResetCurrentItem()
                    MyBase.CompteElements()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Opens the modal dialog that matches the requested action: invoice details, title
        ''' details, or the invoice or direct-debit notice printout. Afterwards the matching list
        ''' item is reloaded, because the dialog may have changed its data. The hourglass cursor
        ''' covers the dialog and the reload.
        ''' </summary>
        Private Sub ucFactureMajDemFact_DemandeFacturationActionRequested(ByVal sender As Object, ByVal e As Winforms.KryptonToolkit.Controls.DemandeFacturationEventArgs) Handles ucFactureMajDemFact.DemandeFacturationActionRequested
            Dim index As Integer

            If e.CurrentDemandeFacturation IsNot Nothing Then
                Me.CursorSetHourglass()
                If (e.Action = Winforms.KryptonToolkit.Controls.ControleDemandeFacturationAction.ShowDetailFactures) Then
                    Using dlg As New DetailLot(Services)
                        dlg.Init(e.CurrentDemandeFacturation)
                        dlg.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.ParentFormCenter, Me)
                    End Using
                ElseIf (e.Action = Winforms.KryptonToolkit.Controls.ControleDemandeFacturationAction.ShowDetailTitres) Then
                    Using dlg As New DetailTitres(Services)
                        dlg.Init(e.CurrentDemandeFacturation, False)
                        dlg.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.ParentFormCenter, Me)
                    End Using
                ElseIf (e.Action = Winforms.KryptonToolkit.Controls.ControleDemandeFacturationAction.ShowPrintFactures) Then
                    Using dlg As New DetailFactPrint(Services)
                        dlg.Init(e.CurrentDemandeFacturation, TypeFactDoc.DetailTitre)
                        dlg.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.ParentFormCenter, Me)
                    End Using
                ElseIf (e.Action = Winforms.KryptonToolkit.Controls.ControleDemandeFacturationAction.ShowPrintAvisPrelevement) Then
                    Using dlg As New DetailFactPrint(Services)
                        dlg.Init(e.CurrentDemandeFacturation, TypeFactDoc.AvisPrelevement)
                        dlg.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.ParentFormCenter, Me)
                    End Using
                End If
                index = _Demandes.FindObjectIndexByGuid(e.CurrentDemandeFacturation.ObjectId)
                If (index <> -1) Then
                    _Demandes(index).Reload()
                    dBind_Demandes.ResetCurrentItem()
                    MyBase.CompteElements()
                End If
                Me.CursorSetDefaut()
            End If
        End Sub

        ''' <summary>
        ''' Status text for the query stage of a load.
        ''' </summary>
        Protected Overrides Sub BeginExecQueryAction(ByVal e As BeginExecQueryEventArgs)
            MyBase.BeginExecQueryAction(e)
            MyBase.StatusSetInfo(FormIcons.Loupe, "Recherche des demandes de facturation ...")
        End Sub

        ''' <summary>
        ''' Status text for the data-loading stage that follows the query.
        ''' </summary>
        Protected Overrides Sub BeginLoadDataAction(ByVal e As BeginLoadDataEventArgs)
            MyBase.BeginLoadDataAction(e)
            MyBase.StatusSetInfo(FormIcons.Import, "Chargement des demandes de facturation ...")
        End Sub

        ''' <summary>
        ''' The editor is reset before reloading so it does not keep a request from the previous
        ''' year.
        ''' </summary>
        Private Sub ctlAnnee_AnneeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ctlAnnee.AnneeChanged
            ucFactureMajDemFact.Reset()
            LoadDemandes()
        End Sub

        ''' <summary>
        ''' Same sequence as the year change, for a change of organisation.
        ''' </summary>
        Private Sub ctlOrganisme_OrganismeChanged(sender As Object, e As EventArgs) Handles ctlOrganisme.OrganismeChanged
            ucFactureMajDemFact.Reset()
            LoadDemandes()
        End Sub

    End Class

End Namespace
