Imports Lordaren.Facturation.Objets
Imports GallaTor.Extensions
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.Editions
Imports GallaTor.UI.Core

Namespace Forms.Compta
Partial Public NotInheritable Class DetailFactPrint
    ' ------------------------------------------------------------------------------------------------
    '
    ' Class   : DetailFactPrint
    '
    ' Cette fenêtre est un contrôle détail permettant de lister les factures éditées
    '
    ' ------------------------------------------------------------------------------------------------
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    '-------------------------------
    ' DECLARATIONS / ENUMERATIONS  
    '-------------------------------
    Private Enum TypePiece
        ' Indique de quel type de piece provient la facture
        NonDefini
        DemandeFacturation
        BordereauTransDetteAtm
    End Enum

    '-------------------------
    ' VARIABLES PRIVEES       
    '-------------------------
    ' Contient la liste des factures possibles pour l'edition par l'utilisateur
    Private _RefPiece As String
    ''' <summary>
    ''' Nothing until one of the Init methods has run.
    ''' </summary>
    Private _Factures As Lordaren.Facturation.Objets.FactureCollection
    Private _Mode As TypeFactDoc
    Private _Annee As GallaTor.Objets.References.Annee

    '-------------------------------
    ' CONSTRUCTEUR   
    '-------------------------------
    Public Sub New(services As IServiceProvider)
        MyBase.New(services)
        Me.InitializeComponent()
    End Sub

    '-------------------------------
    ' METHODES PUBLIQUES                            
    '-------------------------------
    Public Sub Init(ByVal demFacturation As DemandeFacturation, ByVal mode As TypeFactDoc)
        ' Appeler quand on veut imprimer depuis une demande de facturation
        ' ----------------------------------------------------------------
        '  - demFacturation : objet demande de facturation sur lequel on travaille
        '  - mode           : Par defaut, on prendra le type "DetailDemande". Dans ce cas, on maj la date de derniere impression sur chaque element selectionne dans le grid
        '                     Si mode = "Etat detail", on ne touche pas à la date de derniere impression
        ' ----------------------------------------------------------------
        ArgumentNullException.ThrowIfNull(demFacturation, NameOf(demFacturation))

        ' _Annee must be set before InitValues, which uses it to choose the sort order.
        _Annee = demFacturation.Annee
        InitValues(demFacturation.Factures, mode, demFacturation.LibelleNumeroDemandeComplet)
    End Sub

    Public Sub Init(ByVal bordTransDetteAtm As BordereauTransDetteAtm, ByVal mode As TypeFactDoc)
        ' Appeler quand on veut imprimer depuis un bordereau de transfert de dette ATM
        ' ----------------------------------------------------------------------------
        '  - bordTransDetteAtm : bordereau de transfert de dette ATM dont on veut imprimer les lettre d'abandon de C.V.O
        '  - mode           : Par defaut, on prendra le type "LettreAbandonCvo". Dans ce cas, on maj la date de derniere impression sur chaque element selectionne dans le grid
        '                     Si mode = "Etat detail", on ne touche pas à la date de derniere impression
        ' ----------------------------------------------------------------
        ArgumentNullException.ThrowIfNull(bordTransDetteAtm, NameOf(bordTransDetteAtm))

        ' A new list is built from the bordereau's cotisations; cotisations for which
        ' LoadFromTrfAtm returns Nothing are left out.
        Dim List As FactureCollection = FactureCollection.NewInstance()
        ' ajoute les elements de type "Titre", éliminer les abandons CVO
        ' sauf en cas de fin de procedure de redressement ou liquidation judiciaire ce qu'on ne sait pas gérer
        For Each Cotis As BilanCvoCotisation In bordTransDetteAtm.Cotisations
            Dim fac As Facture = Facture.LoadFromTrfAtm(Cotis)
            If (fac IsNot Nothing) Then
                List.Add(fac)
            End If
        Next
        ' Set before InitValues for the same reason as in the other Init.
        _Annee = bordTransDetteAtm.AnneeComptable
        InitValues(List, mode, bordTransDetteAtm.LibelleNumeroBordereauTransDetteAtmComplet)
    End Sub

    '-------------------------------
    ' METHODES PRIVEES                              
    '-------------------------------
    Private Sub InitValues(ByVal colFact As Lordaren.Facturation.Objets.FactureCollection, ByVal mode As TypeFactDoc, ByVal sRefPiece As String)
        ' Init des valeurs par defaut au chargement
        ' -----------------------------------------
        ArgumentNullException.ThrowIfNull(colFact, NameOf(colFact))
        _Mode = mode
        _RefPiece = sRefPiece

        radTous.Checked = True
        ' In LettreAbandonCvo mode only invoices with a removed CVO and a billing request are
        ' listed; in every other mode only invoices with a titre are listed.
        Dim facturesAffichables = From fact As Facture In colFact Where (fact.HasTitre And Not _Mode = TypeFactDoc.LettreAbandonCvo) Or (fact.HasCvoRetiree And fact.HasDemandeFacturation And _Mode = TypeFactDoc.LettreAbandonCvo)

        ' S'il n'existe aucune facture affichable, la liste est vide
        If Not facturesAffichables.Any Then
            ' An empty collection, never Nothing, so SelectNone and the binding still work.
            _Factures = Lordaren.Facturation.Objets.FactureCollection.NewInstance()
        Else
            ' S'il existe des factures, identifier leur prestation
            Dim facPrestation As Prestation = facturesAffichables(0).Prestation

            ' Masquer et ajuster les colonnes selon les prestations selectionnees
            colLettrageMuseDiminutionRecetteCVO.Visible = False

            ' The prestation of the first listed invoice sets the sort order for the whole list.
            Select Case facPrestation.CodePrestation
                ' Sorted by SecteurCL, then by tiers number.
                Case "CONT_LAIT"
                    ' Contrôle Laitier
                    _Factures = Lordaren.Facturation.Objets.FactureCollection.NewInstance(From fact As Facture In facturesAffichables Order By fact.SecteurCL Ascending, fact.NumeroTiers.Numero Ascending)
                Case Else
                    ' Cas général
                    If _Mode = TypeFactDoc.LettreAbandonCvo Then
                        ' Before 2021 the letters are sorted by titre number; from 2021 they are
                        ' sorted by lettrage, and only then is that column shown.
                        If _Annee < 2021 Then
                            _Factures = Lordaren.Facturation.Objets.FactureCollection.NewInstance(From fact As Facture In facturesAffichables Order By fact.NumeroTitre Ascending)
                        Else
                            _Factures = Lordaren.Facturation.Objets.FactureCollection.NewInstance(From fact As Facture In facturesAffichables Order By fact.LettrageMuseDiminutionRecetteCVO Ascending)
                            colLettrageMuseDiminutionRecetteCVO.Visible = True
                        End If
                    Else
                        ' Other modes are sorted by tiers number.
                        _Factures = Lordaren.Facturation.Objets.FactureCollection.NewInstance(From fact As Facture In facturesAffichables Order By fact.NumeroTiers.Numero Ascending)
                    End If

            End Select
        End If

        ' Par défaut, aucune facture n'est selectionnee
        _Factures.SelectNone()

        ' Met à jour l'entete de la grid
        If _Mode = TypeFactDoc.DetailTitre Then
            ' The date column is bound only in these three modes; in any other mode it keeps no
            ' DataPropertyName and stays empty.
            Col_LibelleDateFirstEditionFacture.DataPropertyName = "LibelleDateEditionCopieTitre"
        ElseIf _Mode = TypeFactDoc.AvisPrelevement Then
            Col_LibelleDateFirstEditionFacture.DataPropertyName = "LibelleDateEditionAvisPrelevement"
        ElseIf _Mode = TypeFactDoc.LettreAbandonCvo Then
            Col_LibelleDateFirstEditionFacture.DataPropertyName = "LibelleDateEditionLettreAbandonCvo"
        End If

    End Sub

    ' ---------
    Private Sub For_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If _Mode = TypeFactDoc.DetailTitre Then
            Me.Text = "Demande de facturation - Impression du detail des factures"
            Me.BanniereTitre = "Impression du détail des factures relatives à la demande {0}".ToFormatInvariant(_RefPiece)
            Me.BanniereTexte = "Cette fenêtre vous permet d'imprimer un ou plusieurs détails de factures de cette demande de facturation à condition qu'il n'y ait pas encore eu d'édition et que le numéro de titre soit renseigné."
        ElseIf _Mode = TypeFactDoc.AvisPrelevement Then
            Me.Text = "Demande de facturation - Impression des avis de prélèvement"
            Me.BanniereTitre = "Impression des avis de prélèvement relatifs à la demande {0}".ToFormatInvariant(_RefPiece)
            Me.BanniereTexte = "Cette fenêtre vous permet d'imprimer un ou plusieurs avis de prélèvement de cette demande de facturation à condition qu'il n'y ait pas encore eu d'édition et que le numéro de titre soit renseigné."
        ElseIf _Mode = TypeFactDoc.LettreAbandonCvo Then
            Me.Text = "Bordereau de transfert de dette ATM - Impression des lettres d'abandon de C.V.O"
            Me.BanniereTitre = "Impression des lettres d'abandon de C.V.O relatifs à la demande {0}".ToFormatInvariant(_RefPiece)
            Me.BanniereTexte = "Cette fenêtre vous permet d'imprimer un ou plusieurs lettre d'abandon de C.V.O de ce bordereau à condition qu'il n'y ait pas encore eu d'édition."
        End If

        ' Init must be called before the form is shown; otherwise _Factures is still Nothing here.
        dBindFactures.DataSource = _Factures

        CompteElements()

    End Sub

    ' ---------
    Private Sub Btn_Fermer_Click(sender As Object, e As EventArgs) Handles Btn_Fermer.Click
        ' Demande de fermeture de formulaire

        Close()

    End Sub

    ' ---------
    Private Sub Btn_Print_Click(sender As Object, e As EventArgs) Handles Btn_Print.Click
        ' -----------------------------
        '        Validation
        ' -----------------------------
        If _Factures Is Nothing Then
            Exit Sub
        End If

        Dim iMaxLot As Integer
        ' Empty or non-numeric text means no limit.
        If Not Int32.TryParse(txt_MaxLotImpression.Text, iMaxLot) Then
            iMaxLot = Int32.MaxValue
        End If
        ' Zero or a negative value also means no limit. Example: "0" or "-3" prints every selected
        ' invoice.
        If iMaxLot <= 0 Then
            iMaxLot = Integer.MaxValue
        End If
        ' -----------------------------
        ' message d'information
        If (_Mode = TypeFactDoc.LettreAbandonCvo) Then
            UserMessage.MessageInformation("ATTENTION", "Seules les factures qui n'ont pas encore été imprimées seront édités.")
        Else
            UserMessage.MessageInformation("ATTENTION", "Seules les factures avec un numéro de titre renseigné et qui n'ont pas encore été imprimées seront édités.")
        End If

        ' ------------------------------------------------------
        ' Filtre les factures selon les paramètres
        ' ------------------------------------------------------
        For Each fac In _Factures
            ' Filtering runs before the print loop, so SelectedItems below yields only invoices
            ' not yet edited for the current mode.
            If fac.Selected Then
                ' Note : On agit uniquement sur les factures en tant que Titre car Avoir = Creation d'un autre titre
                If _Mode = TypeFactDoc.AvisPrelevement Then
                    ' Pas de modele MFD pour les avis de prelevements
                    If fac.HasEditionAvisPrelevement Then
                        ' An avis already printed is never printed again from here.
                        fac.Selected = False
                    End If
                    ' Filtres sur les avis de prélévement SEPA
                    If radNewSepa.Checked AndAlso Not fac.IsFirstSepa Then
                        ' "Nouveaux" keeps only invoices where IsFirstSepa is true; "déjà
                        ' prélevés" keeps only the others; "Tous" applies no SEPA filter.
                        fac.Selected = False
                    End If
                    If radOldSepa.Checked AndAlso fac.IsFirstSepa Then
                        fac.Selected = False
                    End If
                ElseIf _Mode = TypeFactDoc.DetailTitre Then
                    If fac.HasEditionCopieTitre Then
                        fac.Selected = False
                    End If
                ElseIf _Mode = TypeFactDoc.LettreAbandonCvo Then
                    If fac.HasEditionLettreAbandonCvo Then
                        fac.Selected = False
                    End If
                End If
            End If
        Next

        ' -----------------------------------------
        ' Lance l'impression
        ' -----------------------------------------
        Dim imp As ChoosePrinterEventArgs = Nothing
        Dim Publi As IBonPublipostage = Nothing
        Dim iNumOdre As Integer = 0
        For Each fac In _Factures.SelectedItems
            ' Only the first iMaxLot selected invoices, in grid order, are handled; the rest are
            ' skipped. Example: Max 50 with 120 selected handles the first 50.
            If iNumOdre < iMaxLot Then
                Dim PubliExterne As IBonPublipostage = fac.ModeleBon
                ' The counter grows before the model check, so an invoice without a model still
                ' uses up one place in the limit.
                iNumOdre += 1
                ' -------------------
                ' Demande de l'ordre d'impression
                ' -------------------
                If imp Is Nothing Then
                    ' The printer is asked for only once, when the first invoice within the limit
                    ' is reached; with nothing selected no dialog is shown.
                    imp = New ChoosePrinterEventArgs
                    StatusSetInfo(FormIcons.Imprime, "Choix de l'imprimante ...")
                    ShowChoosePrinter(imp)
                    ' Initialise la gestion de progression
                    imp.InitialisePrintProgressHandling(_Factures.SelectedItems.Count)
                End If
                If PubliExterne IsNot Nothing Then
                    '---------------------------------------------------------------
                    ' Creation d'un nouveau bon si la facture a publipostager est de type differents
                    ' de la facture en cours
                    '---------------------------------------------------------------
                    If Publi Is Nothing OrElse Publi.UniqueId <> PubliExterne.UniqueId Then
                        ' A new bon starts only when the model changes, so invoices sharing a
                        ' model are grouped only while they follow each other; the sort chosen in
                        ' InitValues decides how many print jobs are sent.
                        If Publi IsNot Nothing Then
                            ' On imprime et on libere les ressources.
                            Publi.Print(imp)
                            ' Each ConnectBaseFormEvents on a publipostage is matched by this
                            ' disconnect before the engine is reset and replaced.
                            DisconnectBaseFormEvents(Publi.Publipostage)
                            ' On reset l'engin de publipostage pour la prochaine impression
                            Publi.ResetPublipostage()
                        End If
                        ' L'engin de publipostage change a chaque nouveau bulletin
                        Publi = PubliExterne
                        If _Mode = TypeFactDoc.DetailTitre Then
                            Publi.LoadPublipostageDetailTitre(fac)
                        ElseIf _Mode = TypeFactDoc.AvisPrelevement Then
                            Publi.LoadPublipostageAvisPrelevement(fac)
                        ElseIf _Mode = TypeFactDoc.LettreAbandonCvo Then
                            Publi.LoadPublipostageLettreAbandonCvo(fac)
                        End If
                        ' Impossible de publipostage ... il se passe un truc louche pour ne pas avoir chargé les informations
                        If Publi.Publipostage Is Nothing Then
                            ' Leaves without the final print and without closing the form.
                            Exit Sub
                        End If
                        ConnectBaseFormEvents(Publi.Publipostage)
                    End If
                    Publi.AjouterElement(fac)
                Else
                    ' deselectionne cet element pour le maj de la date d'edition ne soit pas faite
                    fac.Selected = False
                End If
            End If
        Next
        ' -------------------
        ' Imprime une derniere fois ce qui ne l'avait pas été
        ' -------------------
        If Publi IsNot Nothing AndAlso Publi.Publipostage IsNot Nothing Then
            ' The last group is printed here, because the loop only prints a group when the next
            ' model differs.
            Publi.Print(imp)
            DisconnectBaseFormEvents(Publi.Publipostage)
            Publi.ResetPublipostage()
        End If

        ' -------------------
        ' Ferme la liste des demandes de titre
        ' -------------------
        Me.Close()
    End Sub

    ' ---------
    Private Sub Btn_RemettreEnEdition_Click(sender As Object, e As EventArgs) Handles Btn_RemettreEnEdition.Click
        If _Factures Is Nothing Then
            Exit Sub
        End If

        ' Nothing is deleted unless the user answers Yes.
        If (UserMessage.MessageQuestion(MessageQuestionType.YesNo, "ATTENTION", "La remise en édition de certaines factures ne doit se faire qu'en cas de problèmes à l'impression." & Environment.NewLine & "Voulez-vous vraimer supprimer l'historique d'édition de ces factures ?") = UserMessageResponse.Yes) Then
            For Each fact As Facture In _Factures.SelectedItems
                If fact IsNot Nothing Then
                    ' Invoices without any edition are only deselected, not reloaded.
                    If fact.HasEditions Then
                        If (_Mode = TypeFactDoc.DetailTitre) Then
                            ' Only the history of the current mode is deleted; the other kinds of
                            ' edition history on the invoice are kept.
                            CType(fact.EditionCopieTitre, BaseEditHisto).Delete()
                            CType(fact.EditionCopieTitre, UpdatableDataEntity).SaveToDatabase()
                        ElseIf (_Mode = TypeFactDoc.AvisPrelevement) Then
                            CType(fact.EditionAvisPrelevement, BaseEditHisto).Delete()
                            CType(fact.EditionAvisPrelevement, UpdatableDataEntity).SaveToDatabase()
                        ElseIf (_Mode = TypeFactDoc.LettreAbandonCvo) Then
                            CType(fact.EditionLettreAbandonCvo, BaseEditHisto).Delete()
                            CType(fact.EditionLettreAbandonCvo, UpdatableDataEntity).SaveToDatabase()
                        End If
                        ' Recharge la facture uniquement s'il y avait une date d'edition anterieure
                        ' -------------------------------------------------------------------------
                        CType(fact, DataEntity).Reload()
                    End If
                    ' Deselectionne la facture
                    ' ------------------------
                    CType(fact, BaseEntity).Selected = False
                End If
            Next
            ' Le deselectionne automatiquement retire les items du grid
            dBindFactures.ResetBindings(False)
        End If

    End Sub

    ' ---------
    Private Sub Btn_ViewDetail_Click(sender As Object, e As EventArgs) Handles Btn_ViewDetail.Click
        ViewFacture()
    End Sub

    ' ---------
    Protected Overrides Sub OnCompteElements(e As EventArgs)
        ' Compte le nombre d'elements contenus dans le dataGrid
        '   et le nombre d'elements selectionnes (pour activation du bouton de validation, ...)
        MyBase.OnCompteElements(e)

        MultiSel_Liste.LinkedElementsCount = dBindFactures.Count

        If (dBindFactures.Count = 0) Then
            StatusSetInfo(FormIcons.Information, "Nb factures : {0} - Nb sélectionnées : {1}", 0, 0)
            Btn_Print.Enabled = False
            Btn_RemettreEnEdition.Enabled = False
        Else
            ' _Factures cannot be Nothing here, since the binding has items only once it points to
            ' _Factures.
            StatusSetInfo(FormIcons.Information, "Nb factures : {0} - Nb sélectionnées : {1}", dBindFactures.Count, _Factures.NombreTotalSelectionne)
            Btn_Print.Enabled = _Factures.NombreTotalSelectionne > 0
            Btn_RemettreEnEdition.Enabled = _Factures.NombreTotalSelectionne > 0
        End If
        ' The SEPA choices are shown only for avis de prélèvement, the only mode whose print
        ' filter reads them.
        radTous.Visible = _Mode = TypeFactDoc.AvisPrelevement
        radOldSepa.Visible = _Mode = TypeFactDoc.AvisPrelevement
        radNewSepa.Visible = _Mode = TypeFactDoc.AvisPrelevement
    End Sub

    ' ---------
    Private Sub ViewFacture()
        ' Ouvre la fenêtre MajFacture pour afficher le résultat de l'impression
        ' ---------------------------------------------------------------------
        If dBindFactures.Current IsNot Nothing Then
            CursorSetHourglass()
            Dim fact As Facture = CType(dBindFactures.Current, Facture)
            Using edit = New MajFacture(MyBase.Services)
                ' The handler is removed once the dialog closes, before the form is disposed.
                AddHandler edit.FactureUpdated, AddressOf MajFacture_FactureUpdated

                edit.Init(fact)
                edit.ShowDialog(Me)

                ' NOTE : Pas de DirtyChecking quand le dataGrid est en mode "ReadOnly"
                '    L'enregistrement des informations de la facture sont gérées par MajFacture
                '    Ici, il ne faut gérer que la mise a jour de la facture "en focus" dans le datagrid s'il est modifié
                '    ---------------------------------------------------------------------------

                RemoveHandler edit.FactureUpdated, AddressOf MajFacture_FactureUpdated
            End Using
            CursorSetDefaut()
        End If
    End Sub

    ' ---------
    Private Sub dGrid_Factures_DoubleClick(sender As Object, e As EventArgs) Handles dGrid_Factures.DoubleClick
        ViewFacture()
    End Sub

    ' ---------
    Private Sub dGrid_Factures_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dGrid_Factures.CurrentCellDirtyStateChanged
        ' Declanche la validation de la cellule dans le DataGrid dès cette cellule est modifiee (concerne la colonne "Selected" pour la selection de facture à imprimer)
        If TypeOf DirectCast(sender, GallaTor.Winforms.KryptonToolkit.Controls.DataGridView).CurrentCell Is DataGridViewCheckBoxCell Then
            ' Commits the checkbox at once; otherwise a DataGridView keeps the value pending until
            ' the cell loses focus, and the count would lag by one click.
            dGrid_Factures.CommitEdit(DataGridViewDataErrorContexts.Commit)
            CompteElements()
            ' Refreshes the current row so it shows the committed value.
            dBindFactures.ResetCurrentItem()
        End If
    End Sub

    ' ---------
    Private Sub MajFacture_FactureUpdated(sender As Object, e As FactureUpdatedEventArgs)
        ' Notification que des modifications dans deroulement des paiements
        Try
            ' A read-only action leaves the collection unchanged, but the grid is still refreshed.
            If e.Action <> GallaTor.Objets.Core.ActionRealiseSurObjet.Lecture Then
                _Factures.UpdateElement(e.CurrentFacture, e.Action)
            End If
            dBindFactures.ResetBindings(False)
        Catch ex As System.ArgumentNullException
            ' Only these two exception types are shown to the user; any other one propagates.
            UserMessage.MessageException(ex)
        Catch ex As GallaTor.Objets.Core.UpdateEntityCollectionException(Of Facture)
            UserMessage.MessageException(ex)
        End Try
    End Sub

    ' --------
    Private Sub MultiSel_Liste_SelectAll(sender As Object, e As EventArgs) Handles MultiSel_Liste.SelectAll
        ' Selects every listed invoice, including those already edited; the print step drops those
        ' afterwards.
        _Factures.SelectAll()
        CompteElements()
    End Sub

    Private Sub MultiSel_Liste_SelectNone(sender As Object, e As EventArgs) Handles MultiSel_Liste.SelectNone
        _Factures.SelectNone()
        CompteElements()
    End Sub

End Class
End Namespace
