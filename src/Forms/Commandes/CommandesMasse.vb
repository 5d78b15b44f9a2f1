' Builds a batch of orders: the user sets up one order template (organisme, prestation, value
' date, invoice type, year, comment and a list of articles) and a list of tiers, then one copy of
' the template is saved for each selected tiers. Tiers are added one at a time from the picker or
' imported from an Excel sheet. Both lists are bound to grids through BindingSources. Almost every
' change ends in CompteElements, which refreshes the status bar and the enabled state of the
' buttons unless _LockCompteElements is set. Changing the organisme or the value date reloads the
' prestation and tariff combos and empties the article list. Tiers whose order was saved are
' removed from the list, so running the creation again only retries the ones that failed or were
' not selected.
Imports GallaTor.Winforms.KryptonToolkit.Forms
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports GallaTor.TimeDateHelpers
Imports Lordaren.InterServices.Objets
Imports Lordaren.Facturation.Objets
Imports GallaTor.Objets.Core
Imports GallaTor.UI.Core
Imports System.ComponentModel
Imports GallaTor.UI.Specialized
Imports GallaTor.Objets.References
Imports GallaTor.Data

Namespace Forms.Commandes
Public NotInheritable Class CommandesMasse

#Region "Attributs"
    ''' <summary>
    ''' List shown through dBindTiers. EffacerTiers replaces it with a new instance, so the
    ''' BindingSource must be rebound each time it changes.
    ''' </summary>
    Dim _Tiers As TiersCollection
    Dim _Articles As CdeArticleCollection
    ''' <summary>
    ''' When True, OnCompteElements does nothing. It is set around the import and creation loops so
    ''' the status and buttons are not refreshed for every item, then cleared and followed by one
    ''' explicit CompteElements.
    ''' </summary>
    Dim _LockCompteElements As Boolean
#End Region

#Region "Constructeurs"
    Public Sub New(ByVal services As IServiceProvider)
        MyBase.New(services)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        ctlAnnee.FillAnnees(2009)
        ' Both collections are created here so that FormLoaded has non-null lists to bind.
        _Tiers = TiersCollection.NewInstance
        _Articles = CdeArticleCollection.NewInstance
        ctlOpenFile.Filter = "Fichier Excel (*.xls, *.xlsx)|*.xls;*.xlsx"
    End Sub
#End Region

#Region "Méthodes de formulaire"
    Private Sub Form_FormLoaded(sender As Object, e As EventArgs) Handles Me.FormLoaded
        Cursor = Cursors.Default

        txtDateValeur.Value = Date.Now.Date

        ' LoadCombos ends in LoadTarifs, which calls EffacerArticles and already rebinds
        ' dBindArticles to a fresh _Articles. The binding on the next lines attaches that same
        ' instance.
        LoadCombos()

        dBindTiers.DataSource = _Tiers
        dBindArticles.DataSource = _Articles
    End Sub

    Private Sub Btn_Fermer_Click(sender As Object, e As EventArgs) Handles Btn_Fermer.Click
        Me.Close()
    End Sub
#End Region

#Region "Boutons"
    Private Sub btnAjouterArticle_Click(sender As Object, e As EventArgs) Handles btnAjouterArticle.Click
        ' A quantity of zero or no selected tariff means the click is ignored with no message.
        ' ResetArticle sets the quantity back to 0, so clicking again does not add a duplicate
        ' line.
        If txtQuantiteArticle.Value > 0 AndAlso Not cmbTarifsArticle.SelectedModel Is Nothing Then
            Dim art As New CdeArticle With {
                .NombreElement = txtQuantiteArticle.Value,
                .TarifArticle = CType(cmbTarifsArticle.SelectedModel, TarifArticle),
                .Observations = txtCommentaireArticle.Text
            }
            _Articles.Add(art)
            ' ResetBindings(False) refreshes the grid rows only, because the item type and columns
            ' have not changed.
            dBindArticles.ResetBindings(False)
            ResetArticle()
        End If
    End Sub

    Private Sub btnSupprimerArticle_Click(sender As Object, e As EventArgs) Handles btnSupprimerArticle.Click
        If Not dBindArticles.Current Is Nothing Then
            ' RemoveCurrent removes the item from the bound collection itself. The ListChanged
            ' handler then recounts.
            dBindArticles.RemoveCurrent()
        End If
    End Sub

    Private Sub btnAjouterTiers_Click(sender As Object, e As EventArgs) Handles btnAjouterTiers.Click
        ' AddTiers returns False for a duplicate after showing its own message. In that case the
        ' picker is not reset, so the user can change the choice.
        If Not ctlTiers.Tiers Is Nothing AndAlso AddTiers(ctlTiers.Tiers) Then
            ctlTiers.Reset()
            ctlTiers.Focus()
            dBindTiers.ResetBindings(False)
        End If
    End Sub

    Private Sub btnSupprimerTiers_Click(sender As Object, e As EventArgs) Handles btnSupprimerTiers.Click
        If Not dBindTiers.Current Is Nothing Then
            dBindTiers.RemoveCurrent()
        End If
    End Sub

    Private Sub btnLoadTiers_Click(sender As Object, e As EventArgs) Handles btnLoadTiers.Click

        ' si il y a un fichier sélectionné et que le nom de la feuille est indiqué
        If ctlOpenFile.FichierIsValid AndAlso Not String.IsNullOrEmpty(txtNomFeuille.Text) Then
            ' message d'avertissement pour supression éventuelle de la liste de tiers
            If _Tiers.Count > 0 AndAlso UserMessage.MessageQuestion(MessageQuestionType.YesNo, "Effacer la liste ?", "Avant de charger les tiers du fichier, voulez-vous effacer la liste de tiers actuelle ?") = UserMessageResponse.Yes Then
                ' The list is cleared only if it already has rows and the user answers Yes.
                ' Otherwise imported tiers are appended to the existing list.
                EffacerTiers()
            End If
            ' Chargement de la feuille
            Dim nbTiersOk As Integer = 0
            ResetActions()
            ' A Nothing result means the whole load failed. A non-null collection can still hold
            ' rows whose tiers was not found in the database.
            Dim tiersLus As ImportTiersCollection = ImportTiersCollection.Load(ctlOpenFile.Fichier.FullName, txtNomFeuille.Text, Core.Entities.TypeTiersEnum.Expediteur, AddressOf HandleBaseFormEvents)
            If tiersLus Is Nothing Then
                UserMessage.MessageCritical("Importation d'une liste de tiers", "L'importation n'a pas pu être réalisée suite à une erreur." & vbNewLine & "RAPPEL : Le fichier Excel doit contenir la liste des tiers dans la première colonne, sous le titre « id » de la première ligne.")
            Else
                CursorSetHourglass()
                _LockCompteElements = True
                ' Each valid row goes through AddTiers, so duplicates are rejected with a message
                ' and not counted. For example, a sheet of 10 rows with 2 unknown tiers and 1
                ' already listed reports 7 of 10.
                For Each tiers As ImportTiers In tiersLus
                    If tiers.TiersIsValid Then
                        If AddTiers(tiers.Tiers) Then
                            nbTiersOk += 1
                        End If
                    Else
                        UserMessage.MessageCritical("Importation d'une liste de tiers", "L'importation du tiers '{0}' n'a pas été réalisée, car le tiers n'existe pas dans la base de données.", tiers.NumeroTiers)
                    End If
                Next
                UserMessage.MessageInformation("Importation d'une liste de tiers", "L'importation est terminée. Elle a permis de récupérer {0} tiers sur les {1} tiers contenus dans le fichier Excel.", nbTiersOk, tiersLus.Count)
            End If
            ' These steps run after both branches, so the cursor and the lock are always restored
            ' and the counts refreshed once.
            CursorSetDefaut()
            _LockCompteElements = False
            CompteElements()
            dBindTiers.ResetBindings(False)
        End If
    End Sub

    Private Sub btnCreerCommandes_Click(sender As Object, e As EventArgs) Handles btnCreerCommandes.Click
        ' Vérification qu'il y a des articles et des tiers
        If _Articles Is Nothing OrElse _Articles.Count = 0 OrElse _Tiers Is Nothing OrElse _Tiers.NombreTotalSelectionne = 0 Then Exit Sub

        ' suppression de tous les objets sans destin ...
        _Articles.ClearUselessObjects()

        ' Créatiion d'une commande 
        Dim cde As New Commande
        ' The template is filled once. Each selected tiers then gets its own Copy with only
        ' NumeroTiers changed. Code, payment fields and MoisCL are left empty.
        With cde
            ' Organisme
            .Organisme = ctlOrganisme.Organisme
            ' Prestation
            .Prestation = CType(cmbPrestations.SelectedModel, Prestation)
            ' Date tarif
            .DateValeur = DateOnly.FromDateTime(txtDateValeur.Value)
            ' Type facture
            .TypeFacture = cmbTypeFacture.SelectedValue.ToString
            ' Année 
            .Annee = ctlAnnee.Annee.ToOldAnnee
            ' Code recup 
            .CodeFabricant = String.Empty
            ' Type paiement 
            .TypePaiement = String.Empty
            ' Détail paiement
            .DetailPaiement = String.Empty
            ' observations
            .Commentaire = txtObservations.Text
            ' Mois cl
            .MoisCL = String.Empty
            ' Dade réalisation prestation
            .DateRealisationPrestation = txtDateRealisationPrestation.Value
            ' items
            For Each art As CdeArticle In _Articles
                ' The same CdeArticle objects held by _Articles are added to the template.
                .Articles.Add(art)
            Next
        End With

        Dim cpt As Integer = 0

        ' Any answer other than No starts the run.
        If UserMessage.MessageQuestion(MessageQuestionType.YesNo, "Créer les prestations sur la base du modèle ?", "Vous êtes sur le point de créer {0} factures basées sur ce modèle type pour la liste des tiers sélectionnés. Voulez-vous continer ?", _Tiers.NombreTotalSelectionne) <> UserMessageResponse.No Then
            CursorSetHourglass()
            _LockCompteElements = True

            Dim cptSaved As Integer = 0
            Dim cptTraitement As Integer = 0
            StatusSetInfo(FormIcons.Processing, "Début du traitement ...")
            ' The maximum is the count before any removal. cptTraitement goes up once per loop
            ' pass, and there is one pass per original row, so the bar ends exactly at the
            ' maximum.
            ProgressBarInitialize(_Tiers.Count)
            ' cpt only advances when the current row stays in the list. After a successful save,
            ' RemoveAt shifts the next row into position cpt. For example, with A (selected,
            ' saved), B (not selected) and C (selected, failed): A is removed and B moves to index
            ' 0, cpt goes to 1 at B, then to 2 at C, and the loop ends with Count = 2.
            While cpt < _Tiers.Count
                cptTraitement += 1
                StatusSetInfo(FormIcons.Processing, "Traitement du tiers {0} ...", _Tiers(cpt).FormattedNumeroTiers)
                ProgressBarSetValue(cptTraitement)

                If _Tiers(cpt).Selected Then
                    Dim creerCde As Commande = cde.Copy
                    creerCde.NumeroTiers = _Tiers(cpt).NumeroTiers
                    If creerCde.SaveToDatabase Then
                        ' Removing saved tiers leaves only failures and unselected tiers, so a
                        ' second run cannot create the same order twice.
                        _Tiers.RemoveAt(cpt)
                        cptSaved += 1
                    Else
                        cpt += 1
                    End If
                Else
                    cpt += 1
                End If

            End While
            ProgressBarReset()
            StatusClearInfo()
            CursorSetDefaut()
            _LockCompteElements = False
            CompteElements()
            UserMessage.MessageInformation("Commandes/prestations créées !", "Le traitement est terminé. Il a permis la préparation de {0} factures.", cptSaved)
        End If
    End Sub

    Private Sub btnEffacerArticles_Click(sender As Object, e As EventArgs) Handles btnEffacerArticles.Click
        EffacerArticles()
    End Sub

    Private Sub btnEffacerTiers_Click(sender As Object, e As EventArgs) Handles btnEffacerTiers.Click
        EffacerTiers()
    End Sub

#End Region

#Region "Grille"
    Private Sub dGridTiers_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dGridTiers.CurrentCellDirtyStateChanged
        ' Si le champ modifié est une CheckBox --> Commit + CompteElements
        If TypeOf CType(sender, DataGridView).CurrentCell Is DataGridViewCheckBoxCell Then
            dGridTiers.CommitEdit(DataGridViewDataErrorContexts.Commit)
            CompteElements()
            dBindTiers.ResetCurrentItem()
        End If
    End Sub

    Private Sub dGridTiers_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dGridTiers.DataError
        ' Only formatting errors raised while painting are suppressed. Errors from other contexts
        ' keep the grid's default handling.
        If e.Context = DataGridViewDataErrorContexts.Display Then
            e.Cancel = True
        End If
    End Sub
#End Region

#Region "MultiSelect"
    Private Sub MultiSel_Liste_SelectAll(sender As Object, e As EventArgs) Handles MultiSel_Liste.SelectAll
        _Tiers.SelectAll()
        CompteElements()
    End Sub

    Private Sub MultiSel_Liste_SelectNone(sender As Object, e As EventArgs) Handles MultiSel_Liste.SelectNone
        _Tiers.SelectNone()
        CompteElements()
    End Sub
#End Region

#Region "CompteElement"
    Protected Overrides Sub OnCompteElements(e As EventArgs)
        ' The whole refresh is skipped while a bulk loop holds the lock.
        If Not _LockCompteElements Then
            ' Appel Mère
            MyBase.OnCompteElements(e)
            ' Barre de status
            If dBindTiers.Count = 0 Then
                ' An empty list shows 0 and 0 directly, without reading the selection count.
                StatusSetInfo(FormIcons.Information, "Nb tiers : {0} - Nb tiers sélectionnées : {1}", 0, 0)
            Else
                StatusSetInfo(FormIcons.Information, "Nb tiers : {0} - Nb tiers sélectionnées : {1}", dBindTiers.Count, _Tiers.NombreTotalSelectionne)
            End If
            ' MultiSelect
            MultiSel_Liste.LinkedElementsCount = dBindTiers.Count
            ' Bouton Création des commandes
            btnCreerCommandes.Enabled = Not _Tiers Is Nothing AndAlso (_Tiers.NombreTotalSelectionne > 0 And dBindArticles.Count > 0)
            ' Supression d'article
            btnSupprimerArticle.Enabled = Not dBindArticles.Current Is Nothing
            ' Suppression de tiers
            btnSupprimerTiers.Enabled = Not dBindTiers.Current Is Nothing
            ' Import de fichier
            btnLoadTiers.Enabled = ctlOpenFile.FichierIsValid And Not String.IsNullOrEmpty(txtNomFeuille.Text)
        End If
    End Sub
#End Region

#Region "Mise à jour des informations"
    Private Sub ResetArticle()
        txtQuantiteArticle.Value = 0
        ' Only the input fields are reset. Items already added to _Articles are kept.
        cmbTarifsArticle.SelectFirstItem()
        txtCommentaireArticle.Text = String.Empty
    End Sub

    Private Sub LoadCombos()
        ' Charegement du combo de types facture
        Dim combo As RefDiversComboItemCollection = New RefDiversComboItemCollection
        ' Only these codes are loaded from the reference table into the invoice type combo, and
        ' the selected value is stored as text in TypeFacture.
        Dim listeCodesTypeFacture As List(Of String) = New List(Of String) From {"F", "P"}
        For Each rd As Lordaren.Facturation.Objets.RefFacturationDivers In Lordaren.Facturation.Objets.RefFacturationDiversCollection.Load("FATYFA", listeCodesTypeFacture)
            combo.Add(rd)
        Next
        cmbTypeFacture.Initialize(combo)

        ' The prestations and tariffs depend on the organisme and the value date. They are
        ' therefore also reloaded whenever either of those changes.
        LoadPrestations()
        LoadTarifs()
    End Sub

    Private Sub LoadPrestations()
        ' Si on a pas l'organisme et/ou la date de valeur, on effacer le combo des prestations
        If ctlOrganisme.Organisme Is Nothing Or txtDateValeur.Value = Date.MinValue Then
            cmbPrestations.Clear()
            Exit Sub
        End If
        ' Si pas d'erreur, on charge les prestations
        Dim combo As IntegerComboItemCollection = New IntegerComboItemCollection
        For Each pst As Lordaren.Facturation.Objets.Prestation In PrestationCollection.Load(ctlOrganisme.Organisme, txtDateValeur.Value)
            ' The combo item keeps the Prestation object itself, which is what SelectedModel
            ' returns when the order is created.
            combo.Add(pst.IdPrestation, pst.LibellePrestation, pst)
        Next
        cmbPrestations.Initialize(combo)
    End Sub

    Private Sub LoadTarifs()
        ' Si on a pas l'organisme et/ou la date de valeur, on efface le combo des tarifs
        If ctlOrganisme.Organisme Is Nothing Or txtDateValeur.Value = Date.MinValue Then
            cmbTarifsArticle.Clear()
        Else
            ' Si pas d'erreur, on charge les tarifsprestations
            Dim combo As IntegerComboItemCollection = New IntegerComboItemCollection
            For Each tar As Lordaren.Facturation.Objets.TarifArticle In TarifArticleCollection.Load(DateOnly.FromDateTime(txtDateValeur.Value), ctlOrganisme.Organisme, TriState.Null)
                combo.Add(tar.IdTarifArticle, tar.Libelle, tar)
            Next
            cmbTarifsArticle.Initialize(combo)
        End If
        ' On efface la liste des articles
        EffacerArticles()
    End Sub

    Private Function AddTiers(ti As Tiers) As Boolean
        If ti Is Nothing Then Return False
        ' Duplicates are found with the Tiers equality operator, and each addition scans the whole
        ' list.
        For Each tiersSelectionne As Tiers In _Tiers
            If tiersSelectionne = ti Then
                UserMessage.MessageCritical("Tiers déjà sélectionné", "Le tiers '{0}' est déjà présent dans la liste.", ti.FormattedNumeroTiers)
                Return False
            End If
        Next
        _Tiers.Add(ti)
        Return True
    End Function

    Private Sub EffacerArticles()
        ' Setting DataSource to the item type detaches the old collection but keeps the grid
        ' columns. The new instance is bound afterwards.
        dBindArticles.DataSource = GetType(CdeArticle)
        _Articles = CdeArticleCollection.NewInstance
        dBindArticles.DataSource = _Articles
        dBindArticles.ResetBindings(False)
        CompteElements()
    End Sub

    Private Sub EffacerTiers()
        ' This uses the same detach-and-rebind sequence as EffacerArticles, applied to the tiers
        ' list.
        dBindTiers.DataSource = GetType(Tiers)
        _Tiers = TiersCollection.NewInstance
        dBindTiers.DataSource = _Tiers
        dBindTiers.ResetBindings(False)
        CompteElements()
    End Sub
#End Region

#Region "Controles install"
    Private Sub ctlOrganisme_OrganismeChanged(sender As Object, e As EventArgs) Handles ctlOrganisme.OrganismeChanged
        LoadPrestations()
        LoadTarifs()
    End Sub

    Private Sub txtDateValeur_ValueChanged(sender As Object, e As EventArgs) Handles txtDateValeur.ValueChanged
        LoadPrestations()
        LoadTarifs()
        ' Nothing for a Date is Date.MinValue, so the year is only derived from a real date. A
        ' date that does change then replaces the year chosen by hand.
        If txtDateValeur.Value <> Nothing Then
            ctlAnnee.Annee = New GallaTor.Objets.References.Annee(txtDateValeur.Value).ToRenewedAnnee()
        End If
    End Sub
#End Region

#Region "Evènements des objets"
#Region "Objets BindingSource"
    Private Sub dBindArticles_ListChanged(sender As Object, e As ListChangedEventArgs) Handles dBindArticles.ListChanged
        ' Every add, remove or reset in either list refreshes the counts and the buttons. While
        ' the lock is set this does nothing.
        CompteElements()
    End Sub

    Private Sub dBindTiers_ListChanged(sender As Object, e As ListChangedEventArgs) Handles dBindTiers.ListChanged
        CompteElements()
    End Sub
#End Region

#Region "Objets BindingSource"
    Private Sub ctlOpenFile_FileChanged(sender As Object, e As EventArgs) Handles ctlOpenFile.FileChanged
        ' Changing the file or the sheet name re-evaluates whether btnLoadTiers can be enabled.
        CompteElements()
    End Sub

    Private Sub txtNomFeuille_TextChanged(sender As Object, e As EventArgs) Handles txtNomFeuille.TextChanged
        CompteElements()
    End Sub

    Private Sub picInfoFicher_Click(sender As Object, e As EventArgs) Handles picInfoFicher.Click
        ' The information dialog is modal and is disposed when it closes.
        Using formInfoImportTiers As New InfoImportTiers
            formInfoImportTiers.ShowDialog(Me)
        End Using
    End Sub
#End Region
#End Region

    ''' <summary>
    ''' The base behaviour runs first, then the status bar shows that tiers are being looked up in
    ''' the file.
    ''' </summary>
    Protected Overrides Sub BeginExecQueryAction(e As BeginExecQueryEventArgs)
        MyBase.BeginExecQueryAction(e)
        StatusSetInfo(FormIcons.Loupe, "Recherche des tiers dans le fichier ...")
    End Sub

    ''' <summary>
    ''' The base behaviour runs first, then the status bar shows that tiers are being loaded from
    ''' the file.
    ''' </summary>
    Protected Overrides Sub BeginLoadDataAction(e As BeginLoadDataEventArgs)
        MyBase.BeginLoadDataAction(e)
        StatusSetInfo(FormIcons.Import, "Chargement des tiers du fichier ...")
    End Sub
End Class
End Namespace
