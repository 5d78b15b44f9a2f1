' Shows the invoices of one third party found through ctlFindTiers, colours each row by its state,
' and opens each row in an edit dialog built by the injected loader. The search control's events
' replace the shared _Factures collection and rebind dBindFactures and dBindTiers. MajEtatCompte
' then takes the account state for the organism chosen in ctlOrganisme out of that collection.
' Edits come back through the dialogs' Updated events into MajAfficheFacture, which patches the
' collection and refreshes the totals. The print buttons pass _Factures and the found tiers to the
' unpaid-invoice print dialog, with a list of organism choices built on each click.
Option Explicit On

Imports GallaTor.UI.Core
Imports GallaTor.Common
Imports GallaTor.Extensions

Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Editions
Imports Lordaren.Facturation.Editions.Etats
Imports Lordaren.Facturation.Objets


Namespace Forms.CompteTiers

    Public NotInheritable Class FactTiers

        '#############################################################################################################################################
        '#	Fields
        '#############################################################################################################################################

#Region "Champs privés non sérialisés"

        ''' <summary>
        ''' Invoice list of the current search. It is Nothing until the first search event, becomes
        ''' an empty collection on a new or failed search, and becomes the search control's own
        ''' collection on success. MajEtatCompte reads its EtatCompte dictionary, and both print
        ''' buttons do nothing while it is Nothing.
        ''' </summary>
        Private _Factures As VisuFactureCollection
        ''' <summary>
        ''' Factory for the three edit dialogs opened on double-click; it is set once in the
        ''' constructor, which rejects Nothing.
        ''' </summary>
        Private ReadOnly _FMajLoader As BaseMajFormLoader
        ''' <summary>
        ''' Id of the row being edited, held only while an edit dialog is open. MajAfficheFacture
        ''' rewrites the reloaded facture to this id so that the collection update hits the row that
        ''' was opened; Guid.Empty means no rewrite.
        ''' </summary>
        Private _CurrentMajElementGuid As Guid = System.Guid.Empty
        ''' <summary>
        ''' Whether the found tiers has its passport flag set. OnCompteElements reads it to show
        ''' lblCheptelFlague, so it must be set before CompteElements is called.
        ''' </summary>
        Private _EstFlague As Boolean

#End Region

        '#############################################################################################################################################
        '#	Constructeurs
        '#############################################################################################################################################

#Region "Constructeurs"

        ''' <summary>
        ''' Designer components are created before the loader is checked, so a Nothing loader throws
        ''' ArgumentNullException after InitializeComponent has already run.
        ''' </summary>
        Public Sub New(ByVal services As IServiceProvider, fMajLoader As BaseMajFormLoader)
            MyBase.New(services)
            Me.InitializeComponent()

            ArgumentNullException.ThrowIfNull(fMajLoader, NameOf(fMajLoader))

            _FMajLoader = fMajLoader

        End Sub

#End Region


        '#############################################################################################################################################
        '#	Méthodes de classe
        '#############################################################################################################################################

        '#####################################################################################################################################
        '#	Evènements du Winforms

#Region "Evènements Winforms"

        ''' <summary>
        ''' Sends a Tab keystroke each time the form is activated, including when it regains focus
        ''' after one of its modal dialogs closes, so focus moves on to the next control in tab
        ''' order.
        ''' </summary>
        Private Sub For_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

            SendKeys.Send("{TAB}")

        End Sub

        ''' <summary>
        ''' Turning off column generation keeps only the columns defined in the designer. The
        ''' account state and the button states are then computed once for the empty start, before
        ''' any search.
        ''' </summary>
        Private Sub For_Load(sender As Object, e As EventArgs) Handles MyBase.Load

            Me.lblNumTiers.Text = String.Empty
            Me.lblCodeOctagri.Text = String.Empty
            Me.lblCoordCheptelSelect.Text = String.Empty

            With Me.dGrid_Factures
                .AutoGenerateColumns = False
                .DataSource = Me.dBindFactures
            End With

            ' Gestion EtatCompte
            Me.MajEtatCompte()

            Me.MajBoutons()

        End Sub

        ''' <summary>
        ''' Runs after the base count so the flag label and the status count reflect the state set
        ''' by the search handlers; for example, 12 bound rows show "Nb factures : 12".
        ''' </summary>
        Protected Overrides Sub OnCompteElements(ByVal e As System.EventArgs)

            MyBase.OnCompteElements(e)

            Me.lblCheptelFlague.Visible = _EstFlague
            MyBase.StatusSetInfo(FormIcons.Information, "Nb factures : {0}", dBindFactures.Count)

        End Sub

#End Region

        '#####################################################################################################################################
        '#	Recherche de tiers

#Region "Recherche d'un tiers"

        ''' <summary>
        ''' Empties the form before a search: setting a binding source's DataSource to a type keeps
        ''' its column schema but leaves no rows, so the grid and the tiers fields clear. The
        ''' hourglass and the search status stay on until RechercheTrouve or RechercheNonTrouve
        ''' restores them.
        ''' </summary>
        Private Sub ctlFindTiers_NouvelleRecherche(sender As Object, e As EventArgs) Handles ctlFindTiers.NouvelleRecherche

            Me.lblCoordCheptelSelect.Text = String.Empty
            Me.lblNumTiers.Visible = False
            _EstFlague = False

            _Factures = VisuFactureCollection.NewInstance()
            Me.dBindFactures.DataSource = GetType(VisuFacture)
            Me.dBindTiers.DataSource = GetType(InterServices.Objets.Tiers)
            Me.MajEtatCompte()
            MyBase.CompteElements()

            MyBase.StatusSetInfo(FormIcons.Loupe, "Recherche des factures du tiers ...")
            MyBase.CursorSetHourglass()

        End Sub

        ''' <summary>
        ''' Does the same reset as a new search but also restores the cursor and the status;
        ''' _EstFlague is left as it was.
        ''' </summary>
        Private Sub ctlFindTiers_RechercheNonTrouve(sender As Object, e As EventArgs) Handles ctlFindTiers.RechercheNonTrouve

            Me.lblCoordCheptelSelect.Text = String.Empty
            Me.lblNumTiers.Visible = False

            _Factures = VisuFactureCollection.NewInstance()
            Me.dBindFactures.DataSource = GetType(VisuFacture)
            Me.dBindTiers.DataSource = GetType(InterServices.Objets.Tiers)
            Me.MajEtatCompte()

            MyBase.StatusClearInfo()
            MyBase.CursorSetDefaut()
            MyBase.CompteElements()

        End Sub

        ''' <summary>
        ''' Takes the collection owned by the search control rather than a copy, so later edits
        ''' through MajAfficheFacture change that same collection. Totals are refreshed before
        ''' binding and before MajEtatCompte, which reads the account states from the collection.
        ''' </summary>
        Private Sub ctlFindTiers_RechercheTrouve(sender As Object, e As EventArgs) Handles ctlFindTiers.RechercheTrouve

            _Factures = Me.ctlFindTiers.Factures
            _Factures.RefreshTotaux()

            Me.dBindTiers.DataSource = Me.ctlFindTiers.Tiers
            Me.dBindFactures.DataSource = _Factures

            ' The number label shows only when the tiers and its NumeroTiers both exist and the
            ' type is not BeneficiaireAutre; a missing tiers hides it.
            Me.lblNumTiers.Visible = (Me.ctlFindTiers.Tiers IsNot Nothing AndAlso Me.ctlFindTiers.Tiers.NumeroTiers IsNot Nothing AndAlso Me.ctlFindTiers.Tiers.NumeroTiers.TypeTiers <> Lordaren.Core.Entities.TypeTiersEnum.BeneficiaireAutre)

            'flage passeport
            _EstFlague = Me.ctlFindTiers.Tiers IsNot Nothing AndAlso ((Me.ctlFindTiers.Tiers.InfoCheptel IsNot Nothing) AndAlso (Me.ctlFindTiers.Tiers.InfoCheptel.EstFlaguePasseport))


            Me.MajEtatCompte()

            MyBase.StatusClearInfo()
            MyBase.CursorSetDefaut()
            ' _EstFlague is set above this call so that the count callback shows the right flag
            ' label.
            MyBase.CompteElements()


        End Sub


#End Region

        '#####################################################################################################################################
        '#	Liste des factures

#Region "Liste des factures"


        ''' <summary>
        ''' Opens the editor that matches the row, checking cotisation first, then commande, then
        ''' plain facture, so a row with both a cotisation and a commande opens the cotisation form.
        ''' Each handler is attached only for the dialog's lifetime, so the updates it raises reach
        ''' MajAfficheFacture while _CurrentMajElementGuid still holds the opened row's id.
        ''' </summary>
        Private Sub dGrid_Factures_DoubleClick(sender As Object, e As EventArgs) Handles dGrid_Factures.DoubleClick

            Dim fact As VisuFacture = TryCast(Me.dBindFactures.Current, VisuFacture)
            If fact IsNot Nothing Then

                'on mémorise l'Id de l'élément à modifier pour gérer le cas de la changement de l'ID en cas de mise dans la poubelle
                Me._CurrentMajElementGuid = New Guid(fact.ObjectId)

                If fact.HasCotisation Then
                    ' The cotisation is edited on a copy, so closing the dialog without an update
                    ' leaves the listed row unchanged; the list only changes through
                    ' CotisationUpdated.
                    Dim cotis As Cotisation = fact.ComplementCotisation.Copy()
                    Dim fMajCotisation As IMajCotisationForm = _FMajLoader.NewMajCotisationForm(cotis)
                    If fMajCotisation Is Nothing Then
                        UserMessage.MessageCritical("Affichage impossible", "Une erreur s'est produite dans le chargement de la fenêtre de mise à jour des cotisations à partir du 'Loader'.")
                        Exit Sub
                    End If
                    AddHandler fMajCotisation.CotisationUpdated, AddressOf fMajCotisation_CotisationUpdated
                    fMajCotisation.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.CenterScreen, Me)
                    RemoveHandler fMajCotisation.CotisationUpdated, AddressOf fMajCotisation_CotisationUpdated

                ElseIf fact.HasCommande Then
                    ' Commandes follow the same copy rule, so the list only changes through
                    ' CommandeUpdated.
                    Dim cde As Commande = fact.Commande.Copy()
                    Dim fMajCommande As IMajCommandeForm = _FMajLoader.NewMajCommandeForm(cde)
                    If fMajCommande Is Nothing Then
                        UserMessage.MessageCritical("Affichage impossible", "Une erreur s'est produite dans le chargement de la fenêtre de mise à jour des commandes à partir du 'Loader'.")
                        Exit Sub
                    End If
                    AddHandler fMajCommande.CommandeUpdated, AddressOf fMajCommande_CommandeUpdated
                    fMajCommande.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.CenterScreen, Me)
                    RemoveHandler fMajCommande.CommandeUpdated, AddressOf fMajCommande_CommandeUpdated

                Else
                    ' The facture form gets the listed VisuFacture itself and is disposed by the
                    ' Using block when the dialog closes.
                    Using fMajFacture As IMajFactureForm = _FMajLoader.NewMajFactureForm(fact)
                        If fMajFacture Is Nothing Then
                            UserMessage.MessageCritical("Affichage impossible", "Une erreur s'est produite dans le chargement de la fenêtre de mise à jour des factures à partir du 'Loader'.")
                            Exit Sub
                        End If
                        AddHandler fMajFacture.FactureUpdated, AddressOf fMajFacture_FactureUpdated
                        fMajFacture.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.CenterScreen, Me)
                        RemoveHandler fMajFacture.FactureUpdated, AddressOf fMajFacture_FactureUpdated
                    End Using
                End If

                ' Cleared once the dialog has closed so that MajAfficheFacture stops rewriting ids
                ' to this row.
                Me._CurrentMajElementGuid = Guid.Empty
            End If

        End Sub

        ''' <summary>
        ''' Row and column indexes of -1 denote header cells, which have no bound item and are
        ''' skipped.
        ''' </summary>
        Private Sub dGrid_Factures_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dGrid_Factures.CellFormatting

            If e.ColumnIndex >= 0 And e.RowIndex >= 0 Then

                Dim row As DataGridViewRow = Me.dGrid_Factures.Rows(e.RowIndex)
                Dim fact = CType(row.DataBoundItem, VisuFacture)

                ' Colours the whole row by its state; states not listed keep the grid's default
                ' style. For Attente, Inconnu, Impossible and Impaye the selection colour is each
                ' channel of the back colour minus 50, so 255,228,196 becomes 205,178,146.
                Select Case fact.Etat
                    Case EtatFacture.Attente
                        e.CellStyle.BackColor = Color.FromArgb(255, 228, 196)
                        e.CellStyle.SelectionBackColor = Color.FromArgb(205, 178, 146)

                    Case EtatFacture.Inconnu, EtatFacture.Impossible
                        e.CellStyle.BackColor = Color.FromArgb(220, 220, 220)
                        e.CellStyle.SelectionBackColor = Color.FromArgb(170, 170, 170)

                    Case EtatFacture.Impaye
                        e.CellStyle.BackColor = Color.FromArgb(255, 192, 203)
                        e.CellStyle.SelectionBackColor = Color.FromArgb(205, 142, 153)

                    Case EtatFacture.Paye
                        e.CellStyle.BackColor = Color.FromArgb(152, 251, 152)
                        e.CellStyle.SelectionBackColor = Color.FromArgb(102, 201, 102)

                    Case EtatFacture.Annule
                        e.CellStyle.BackColor = Color.FromArgb(234, 212, 255)
                        e.CellStyle.SelectionBackColor = Color.FromArgb(211, 162, 255)

                    Case EtatFacture.ACalculer
                        e.CellStyle.BackColor = Color.FromArgb(255, 210, 51)
                        e.CellStyle.SelectionBackColor = Color.FromArgb(255, 160, 0)

                End Select

                ' Runs after the state colouring and overrides it for single cells. The title
                ' number and date cells go grey when the facture has no title, and the AnneeMoisCL
                ' cell goes grey when that value is Nothing or empty. Columns are matched by their
                ' exact designer names.
                Select Case Me.dGrid_Factures.Columns(e.ColumnIndex).Name
                    Case "Col_NumTitre", "Col_DtTitre"
                        If fact.HasTitre = False Then
                            e.CellStyle.BackColor = Color.FromArgb(150, 150, 150)
                            e.CellStyle.SelectionBackColor = Color.FromArgb(100, 100, 100)
                        End If

                    Case "col_LibelleAnneeMoisCL"
                        If (String.IsNullOrEmpty(fact.AnneeMoisCL) = True) Then
                            e.CellStyle.BackColor = Color.FromArgb(150, 150, 150)
                            e.CellStyle.SelectionBackColor = Color.FromArgb(100, 100, 100)
                        End If

                End Select

            End If

        End Sub

        ''' <summary>
        ''' The print and link buttons depend on the current row, so they are recomputed each time
        ''' it moves or the list is rebound.
        ''' </summary>
        Private Sub dBindFactures_CurrentChanged(sender As Object, e As EventArgs) Handles dBindFactures.CurrentChanged

            Me.MajBoutons()
        End Sub

#End Region

        '#####################################################################################################################################
        '#	Evènements liés aux boutons

#Region "Evènements liés aux boutons de la fenêtre"

        Private Sub Btn_Fermer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Fermer.Click

            Me.Close()

        End Sub

        ''' <summary>
        ''' Builds the organism choices handed to the print dialog. These are two grouped entries
        ''' keyed X_ELE and X_GDS, then an entry with an empty key and no organism list labelled
        ''' [TOUT], then one single-organism entry per organism from GetOrganismeCollection(False),
        ''' keyed by IdOrganisme. Cursor and status are reset only after the dialog closes.
        ''' </summary>
        Private Sub btnPrintListeFactImpaye_Click(sender As Object, e As EventArgs) Handles btnPrintListeFactImpaye.Click

            If _Factures IsNot Nothing Then

                MyBase.CursorSetHourglass()
                MyBase.StatusSetInfo(FormIcons.Imprime, "Impression des factures impayées en cours ...")

                Dim listOrganismeSelection As New GallaTor.UI.Specialized.StringComboItemCollection

                ' On rajoute le Cai+Cara+Crael+Ca67
                Dim listOrga0 As InterServices.Objets.OrganismeCollection = InterServices.Objets.OrganismeCollection.NewInstance()
                listOrga0.Add(InterServices.Objets.Organisme.GetOrganisme("CAIAE"))
                listOrga0.Add(InterServices.Objets.Organisme.GetOrganisme("CARAE"))
                listOrga0.Add(InterServices.Objets.Organisme.GetOrganisme("CRAEL"))
                listOrga0.Add(InterServices.Objets.Organisme.GetOrganisme("EDE67"))
                listOrganismeSelection.Add("X_ELE", "Elevage uniquement (CAIA + CARA + CRA + CA67)", listOrga0)

                ' On rajoute les 2GDS
                Dim listOrga1 As InterServices.Objets.OrganismeCollection = InterServices.Objets.OrganismeCollection.NewInstance()
                listOrga1.Add(InterServices.Objets.Organisme.GetOrganisme("GDSAL"))
                listOrga1.Add(InterServices.Objets.Organisme.GetOrganisme("GDS67"))
                listOrganismeSelection.Add("X_GDS", "GDS uniquement (GDS Alsace + GDS67)", listOrga1)

                listOrganismeSelection.Add("", "[TOUT]")

                Dim listeOrgas = InterServices.Objets.OrganismeCollection.GetOrganismeCollection(False)
                For Each org In listeOrgas
                    Dim organismeCollection = InterServices.Objets.OrganismeCollection.NewInstance()
                    organismeCollection.Add(org)
                    listOrganismeSelection.Add(org.IdOrganisme, org.LibelleLong, organismeCollection)
                Next

                Using fEtat As New PrintEtatFactureImpayeTiers(MyBase.Services)
                    fEtat.Init(Me._Factures, Me.ctlFindTiers.Tiers, listOrganismeSelection, "Impression d'une liste d'impayés d'un tiers", ModeleListeFactureImpaye.ImpayeStandard)
                    fEtat.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.CenterScreen, Me)
                End Using


                MyBase.ResetAllStatusInfo()
                MyBase.CursorSetDefaut()

            End If

        End Sub


        ''' <summary>
        ''' Opens the same print dialog with the passport-flag model, but the only choice offered is
        ''' the X_ELE group.
        ''' </summary>
        Private Sub btnPrintListeFactImpayeFlagPasseports_Click(sender As Object, e As EventArgs) Handles btnPrintListeFactImpayeFlagPasseports.Click

            If _Factures IsNot Nothing Then

                MyBase.CursorSetHourglass()
                MyBase.StatusSetInfo(FormIcons.Imprime, "Impression des factures impayées en cours ...")

                Dim listOrganismeSelection As New GallaTor.UI.Specialized.StringComboItemCollection
                Dim listOrga0 As InterServices.Objets.OrganismeCollection = InterServices.Objets.OrganismeCollection.NewInstance()
                ' On rajoute le Cai+Cara+Crael+Ca67
                listOrga0.Add(InterServices.Objets.Organisme.GetOrganisme("CAIAE"))
                listOrga0.Add(InterServices.Objets.Organisme.GetOrganisme("CARAE"))
                listOrga0.Add(InterServices.Objets.Organisme.GetOrganisme("CRAEL"))
                listOrga0.Add(InterServices.Objets.Organisme.GetOrganisme("EDE67"))
                listOrganismeSelection.Add("X_ELE", "Elevage uniquement (CAIA + CARA + CRA + CA67)", listOrga0)


                Using fEtat As New PrintEtatFactureImpayeTiers(MyBase.Services)
                    fEtat.Init(Me._Factures, Me.ctlFindTiers.Tiers, listOrganismeSelection, "Impression d'une liste d'impayés d'un tiers", ModeleListeFactureImpaye.ImpayeStandardFlagPasseports)
                    fEtat.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.CenterScreen, Me)
                End Using


                MyBase.ResetAllStatusInfo()
                MyBase.CursorSetDefaut()

            End If

        End Sub

        ''' <summary>
        ''' With exactly one order, its link opens directly; with several, the user picks one in
        ''' ChoixCdeOctagri. The Using on OpenUrl disposes whatever that call returns at once.
        ''' </summary>
        Private Sub btnLinkCdeOctagri_Click(sender As Object, e As EventArgs) Handles btnLinkCdeOctagri.Click

            Dim fact As VisuFacture = CType(Me.dBindFactures.Current, VisuFacture)
            If fact Is Nothing OrElse fact.HasCommandesOctagri = False Then Exit Sub

            If fact.CommandesOctagri.Count = 1 Then
                'ouverture dans le navigateur
                Using _navigateur = GallaTor.Common.Navigateur.OpenUrl(fact.CommandesOctagri(0).LienHttpOctagri) : End Using

            Else
                'Plsrs commendes : on doit choisir laquelle ouvrir
                Using fChoix As New Facturation.Winforms.KryptonToolkit.Forms.Compta.ChoixCdeOctagri(MyBase.Services)
                    fChoix.Init(fact.CommandesOctagri)
                    fChoix.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.CenterScreen, Me)
                End Using
            End If

        End Sub

        ''' <summary>
        ''' The account state is keyed by organism, so a new selection reruns the lookup against the
        ''' current _Factures.
        ''' </summary>
        Private Sub ctlOrganisme_OrganismeChanged(sender As Object, e As EventArgs) Handles ctlOrganisme.OrganismeChanged
            Me.MajEtatCompte()
        End Sub

        ''' <summary>
        ''' Nothing happens until a search has found a tiers.
        ''' </summary>
        Private Sub lblCodeOctagri_LinkClicked(sender As Object, e As EventArgs) Handles lblCodeOctagri.LinkClicked

            Dim tiers As InterServices.Objets.Tiers = Me.ctlFindTiers.Tiers
            If tiers Is Nothing Then
                Exit Sub
            End If
            Using _navigateur = GallaTor.Common.Navigateur.OpenUrl(tiers.LienHttpOctagri) : End Using

        End Sub

#End Region

        '#####################################################################################################################################
        '#	Méthodes privées

#Region "Méthodes privées"

        ''' <summary>
        ''' Both print buttons follow whether any row is current, while the order link also needs
        ''' the current facture to have orders; an empty list disables all three.
        ''' </summary>
        Private Sub MajBoutons()

            Dim fact As VisuFacture = CType(Me.dBindFactures.Current, VisuFacture)

            If fact Is Nothing Then
                Me.btnPrintListeFactImpaye.Enabled = False
                Me.btnPrintListeFactImpayeFlagPasseports.Enabled = False
                Me.btnLinkCdeOctagri.Enabled = False
            Else
                Me.btnPrintListeFactImpaye.Enabled = True
                Me.btnPrintListeFactImpayeFlagPasseports.Enabled = True
                Me.btnLinkCdeOctagri.Enabled = fact.HasCommandesOctagri
            End If

        End Sub

        ''' <summary>
        ''' Shows the sync group only when the options taken at the accounting's DateDebutValidite
        ''' and the accounting itself both set their flags. DateTime.MinValue from GetLastSyncDate
        ''' is read as never synced and shown as N/A in both boxes. Without an organism or
        ''' accounting, the group's visibility is left untouched. If IdOrganisme is a key of
        ''' _Factures.EtatCompte, that state is bound and the method returns. Every other case falls
        ''' through and rebinds to the type, so an old state is cleared.
        ''' </summary>
        Private Sub MajEtatCompte()

            If Me.ctlOrganisme.Organisme IsNot Nothing AndAlso Me.ctlOrganisme.Organisme.Comptabilite IsNot Nothing Then
                Dim compta = Me.ctlOrganisme.Organisme.Comptabilite

                Dim infoOptions = compta.GetOptions(compta.DateDebutValidite)
                If infoOptions.EstComptabiliteMuse = True And compta.EstComptabiliteCAAlsace = True Then
                    Me.grpMajEtatRestes.Visible = True

                    'Mise à jour de l'état des restes M.U.S.E
                    Dim dtDernMaj As DateTime = compta.GetLastSyncDate("MUSE")
                    Dim userDernMaj As String = compta.GetLastSyncUser("MUSE")

                    If dtDernMaj = DateTime.MinValue Then
                        Me.txtDtDernMajRestes.Text = "N/A"
                        Me.txtUserMajRestes.Text = "N/A"
                    Else
                        Me.txtDtDernMajRestes.Text = String.Concat(dtDernMaj.ToShortDateString, " ", dtDernMaj.ToShortTimeString)
                        Me.txtUserMajRestes.Text = userDernMaj
                    End If
                Else
                    Me.grpMajEtatRestes.Visible = False
                End If

                If Me._Factures IsNot Nothing AndAlso Me._Factures.EtatCompte.ContainsKey(Me.ctlOrganisme.Organisme.IdOrganisme) Then
                    Me.dBindEtatCompte.DataSource = Me._Factures.EtatCompte(Me.ctlOrganisme.Organisme.IdOrganisme)
                    Me.dBindEtatCompte.ResetBindings(False)
                    Exit Sub
                End If

            End If

            '' par défaut - si rien trouvé, chargement de l'etat compte pour écraser ceux anciennement affiché
            Me.dBindEtatCompte.DataSource = GetType(EtatCompteEleveur)
            Me.dBindEtatCompte.ResetBindings(False)
        End Sub

        ''' <summary>
        ''' Applies one edit result to the list. While an edit dialog is open, the reloaded facture
        ''' is given the id of the opened row, since that id may change when the item goes to the
        ''' trash. AucuneAction skips the collection update but still refreshes the current row, the
        ''' totals and the account state. Only the two caught exception types are shown to the user;
        ''' any other propagates to the code that raised the update event.
        ''' </summary>
        Private Sub MajAfficheFacture(ByVal fact As VisuFacture, ByVal action As GallaTor.Objets.Core.ActionRealiseSurObjet)

            Try

                ' mise à jour pour un ID lié à la mise en poubelle
                If _CurrentMajElementGuid <> Guid.Empty Then
                    fact = DirectCast(fact.ReplaceObjectId(_CurrentMajElementGuid), VisuFacture)
                End If

                If action <> GallaTor.Objets.Core.ActionRealiseSurObjet.AucuneAction Then Me._Factures.UpdateElement(fact, action)
                Me.dBindFactures.ResetCurrentItem()

                Me._Factures.RefreshTotaux()
                Me.MajEtatCompte()

            Catch argEx As ArgumentNullException
                GallaTor.UI.Core.UserMessage.MessageException(argEx)
            Catch ex As GallaTor.Objets.Core.UpdateEntityCollectionException(Of Objets.Facture)
                GallaTor.UI.Core.UserMessage.MessageException(ex)
            End Try

        End Sub


#End Region

#Region "Méthodes des Evènements des composants"

        ''' <summary>
        ''' Reloads the facture by IdFacture instead of using the edited object, so the row shows a
        ''' freshly loaded VisuFacture; an event without a facture is ignored.
        ''' </summary>
        Private Sub fMajFacture_FactureUpdated(sender As Object, e As FactureUpdatedEventArgs)

            If e.CurrentFacture IsNot Nothing Then
                MajAfficheFacture(VisuFacture.Load(e.CurrentFacture.IdFacture), e.Action)
            End If

        End Sub

        ''' <summary>
        ''' Needs both the commande and its facture; the row is refreshed from the facture the
        ''' commande belongs to.
        ''' </summary>
        Private Sub fMajCommande_CommandeUpdated(sender As Object, e As CommandeUpdatedEventArgs)

            If e.CurrentCommande IsNot Nothing AndAlso e.CurrentCommande.Facture IsNot Nothing Then

                MajAfficheFacture(VisuFacture.Load(e.CurrentCommande.Facture.IdFacture), e.Action)

            End If

        End Sub

        ''' <summary>
        ''' A trashed cotisation reruns the search on the same tiers, which rebuilds the whole list
        ''' through the search events; any other action only refreshes the one row through
        ''' MajAfficheFacture.
        ''' </summary>
        Private Sub fMajCotisation_CotisationUpdated(sender As Object, e As CotisationUpdatedEventArgs)

            If e.CurrentCotisation IsNot Nothing AndAlso e.CurrentCotisation.Facture IsNot Nothing Then
                Dim fact = VisuFacture.Load(e.CurrentCotisation.Facture.IdFacture)

                'test - si mise en poubelle: on relance la recherche comme pour une mise à jour TousDetails
                If e.Action = GallaTor.Objets.Core.ActionRealiseSurObjet.MisePoubelle Then
                    ' on relance une recherche sur le même tiers
                    Me.ctlFindTiers.LancerRecherche()
                Else
                    'autres actions : on se contente de mettre à jour l'affichage de la facture
                    MajAfficheFacture(fact, e.Action)
                End If


            End If

        End Sub

#End Region

    End Class

End Namespace
