' Drives the invoice maintenance form. Init checks display rights, resets the payment control,
' binds a copy of the invoice and then lays out controls and buttons. MajAffiche rebuilds the
' section list through MajRubrique from the invoice state, and MajPanels shows only the docked
' panel whose Tag matches the selected section's type. Save writes the copy, reloads it and raises
' FactureUpdated; Cancel reloads and raises the same event with an Annulation action. The close
' button first offers to save pending changes, and every data-state change on the copy refreshes
' whether Save and Cancel are enabled.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports GallaTor.Extensions
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.Editions
Imports GallaTor.UI.Core
Imports Lordaren.Core.Entities
Imports Lordaren.Facturation.Editions
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.UIWorkers
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.CompteTiers
Imports Krypton.Toolkit
Imports Microsoft.Extensions.DependencyInjection

Namespace Forms


''' ----------------------------------------------------------------------------------------------------
''' <inheritdoc cref="GallaTor.UI.Winforms.Forms.BaseForm"/>
''' <list type="bullet">
''' <item>R�alise l'initialisation des informations de paiement d'une facture selon les diff�rents cas possibles</item>
''' </list>
''' ----------------------------------------------------------------------------------------------------
''' <DateCreated>26/01/2021</DateCreated>
''' <DateModified>13/04/2023</DateModified>
''' ----------------------------------------------------------------------------------------------------
Partial Public NotInheritable Class MajFacture
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm
    Implements IMajFactureForm

#Region " Evenements "

    ''' <summary>
    ''' FactureUpdated is raised only from here, after a successful save or a cancel, always with
    ''' the form as sender.
    ''' </summary>
    Private Sub OnFactureUpdated(e As FactureUpdatedEventArgs)
        RaiseEvent FactureUpdated(Me, e)
    End Sub

#End Region

#Region " Propri�t�s "

    ''' ----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Indique si c'est le processus de comptabilit� qui manipule la facture et qui la met en facturation.
    ''' Dans ce processus, la modification du paiement est altor�e.
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    Public Property LectureSeule As Boolean Implements IMajFactureForm.LectureSeule

#End Region

#Region " M�thodes "

    ''' ----------------------------------------------------------------------------------------------------
    ''' <inheritdoc/>
    ''' <list type="bullet">
    ''' <item>Enregistre Services qui sera utilis� pour initialiser les contr�les puis initialise les
    ''' panels de la formulaire.</item>
    ''' </list>
    ''' ----------------------------------------------------------------------------------------------------
    ''' <DateCreated>26/01/2021</DateCreated>
    ''' <DateModified>04/04/2022</DateModified>
    ''' ----------------------------------------------------------------------------------------------------
    Public Sub New(services As IServiceProvider)
        MyBase.New(services)

        ' Defaults to editable; a caller must set LectureSeule before Init, since MajAffiche reads
        ' it there when choosing button and warning visibility.
        LectureSeule = False

        InitializeComponent()

        ' GetRequiredService throws when no IEditionFactureUIWorker is registered, so construction
        ' fails instead of leaving the worker Nothing.
        _UIWorker = services.GetRequiredService(Of IEditionFactureUIWorker)
    End Sub

    ''' ----------------------------------------------------------------------------------------------------
    ''' <inheritdoc cref="IMajFacture.OuvrirPage"/>
    ''' <list type="bullet">
    ''' <item>Applique IsAllowedModification sur les contr�les d'acc�s pour la modification.</item>
    ''' </list>
    ''' ----------------------------------------------------------------------------------------------------
    ''' <DateCreated>25/01/2021</DateCreated>
    ''' <DateModified>28/02/2021</DateModified>
    ''' ----------------------------------------------------------------------------------------------------
    Public Sub Init(fact As Facture)

        '===================================================================================================
        ' On contr�le les param�tres.
        '===================================================================================================
        ArgumentNullException.ThrowIfNull(fact, NameOf(fact))

        '===================================================================================================
        ' On v�rifie si cette facture est r�ellement accessible en lecture. Si pas de droits en consultation,
        ' alors elle n'est pas consultable. Dans ce cas on quitte la page.
        '===================================================================================================
        If Not fact.IsAllowedAffichage Then
            ' Without display rights the user is warned and nothing is reset, copied or bound.
            UserMessage.MessageCritical("Impossible de visualiser cette facture !",
                                        "La facture ne peut pas �tre visualis�e car vous n'y �tes pas autoris� !")
            ' The flag is cleared before returning, and _Facture keeps whatever it held before
            ' this call.
            InternalShowFormAllowed = False
            Return
        End If

        '===================================================================================================
        ' Reset du controle de la gestion des paiements.
        '===================================================================================================
        Me.ucMajPaiement.Reset()

        '===================================================================================================
        ' COPIE LOCALE de l'objet
        '===================================================================================================
        _Facture = DirectCast(fact.Copy(), Facture)

        '===================================================================================================
        ' Li�e l'entit� � l'ecran.
        '===================================================================================================
        Dim previousUpdateDataStateValue As Guid = _Facture.LockDateStateValue()
        ' The bindings target _Facture, the object returned by Copy, rather than the fact argument
        ' itself.
        Me.dBindFacture.DataSource = _Facture
        ' ResetBindings(False) makes every bound control re-read its value; False means the
        ' property schema did not change.
        Me.dBindFacture.ResetBindings(False)
        ' The banner title is formatted with the invoice id and the result replaces BanniereTitre.
        Me.BanniereTitre = Me.BanniereTitre.ToFormatInvariant(_Facture.IdFacture)


        '===================================================================================================
        ' Regle l'affichage des contr�les.
        '===================================================================================================
        MajAffiche()
        ' Refreshes the edition buttons, as is also done after deleting an edition.
        MajBoutons_Editions()
        ' Save and Cancel are enabled only when the copy is dirty.
        MajButtons()

        ' Releases the lock with the Guid returned by LockDateStateValue; the binding reset and
        ' display updates above run while it is held.
        _Facture.UnlockDataStateValue(previousUpdateDataStateValue)
    End Sub

    ''' ----------------------------------------------------------------------------------------------------
    ''' <inheritdoc/>
    ''' <list type="bullet">
    ''' <item>Initialise les panels de la page Free Panels en les incorporant au panel "HeadGrp_Main"</item>
    ''' </list>
    ''' ----------------------------------------------------------------------------------------------------
    ''' <DateCreated>18/03/2021</DateCreated>
    ''' <DateModified>18/03/2021</DateModified>
    ''' ----------------------------------------------------------------------------------------------------
    Private Sub [For_Load](sender As Object, e As EventArgs) _
               Handles MyBase.Load

        ' Panel setup runs only at run time, not when the form is hosted in the designer.
        If Not IsDesignerHosted Then

            ' Initialise le panel des editions
            With Me.Pan_SuiviFacture
                ' Each panel starts hidden; MajPanels later shows the one whose Tag matches the
                ' selected section.
                .Visible = False
                ' Becoming a child of HeadGrp_Main's inner panel puts it in the collection
                ' MajPanels loops over; that loop casts every child to KryptonPanel, so any other
                ' control type added there would throw.
                HeadGrp_Main.Panel.Controls.Add(Me.Pan_SuiviFacture)
                .Location = New Point(0, 0)
                .Dock = DockStyle.Fill
                ' The Tag keeps the ListItemType that MajPanels compares, as an Integer, with the
                ' selected section's type.
                .Tag = ListItemType.SuiviFacture
            End With
            With Me.Pan_Destinataire
                .Visible = False
                HeadGrp_Main.Panel.Controls.Add(Me.Pan_Destinataire)
                .Location = New Point(0, 0)
                .Dock = DockStyle.Fill
                .Tag = ListItemType.Destinataire
            End With
            With Me.Pan_DetailArticles
                .Visible = False
                HeadGrp_Main.Panel.Controls.Add(Me.Pan_DetailArticles)
                .Location = New Point(0, 0)
                .Dock = DockStyle.Fill
                .Tag = ListItemType.DetailArticle
            End With
            With Me.Pan_Editions
                .Visible = False
                HeadGrp_Main.Panel.Controls.Add(Me.Pan_Editions)
                .Location = New Point(0, 0)
                .Dock = DockStyle.Fill
                .Tag = ListItemType.Editions
            End With
            With Me.Pan_SuiviPaiement
                .Visible = False
                HeadGrp_Main.Panel.Controls.Add(Me.Pan_SuiviPaiement)
                .Location = New Point(0, 0)
                .Dock = DockStyle.Fill
                .Tag = ListItemType.SuiviPaiement
            End With
            With Me.Pan_Diminutions
                .Visible = False
                HeadGrp_Main.Panel.Controls.Add(Me.Pan_Diminutions)
                .Location = New Point(0, 0)
                .Dock = DockStyle.Fill
                .Tag = ListItemType.Diminution
            End With

            ' Sets the outer size to 791 by 570 pixels once the panels are docked.
            Me.Size = New Size(791, 570)

            '===================================================================================================
            ' S�lectionne la premi�re rubrique.
            '===================================================================================================
            If ListBox_Rubriques.Items.Count > 0 Then
                ' Setting index 0 usually raises SelectedIndexChanged, which already calls
                ' MajPanels; the explicit call still updates the display when the index was
                ' already 0 and no event fires.
                ListBox_Rubriques.SelectedIndex = 0
                MajPanels()
            End If

        End If

    End Sub

    Private Sub Btn_Fermer_Click(sender As Object, e As EventArgs) _
                         Handles Btn_Fermer.Click

        ' Pending changes are saved or reloaded, as the user chooses, before the form closes.
        CheckSaveState()
        Close()
    End Sub

    Private Sub Btn_Annuler_Click(sender As Object, e As EventArgs) _
            Handles Btn_Annuler.Click

        ' Reload discards unsaved edits; listeners then get an Annulation notification carrying
        ' the reloaded copy.
        Reload()
        OnFactureUpdated(New FactureUpdatedEventArgs(_Facture, ActionRealiseSurObjet.Annulation))
    End Sub

    Private Sub Btn_Enregistrer_Click(sender As Object, e As EventArgs) _
            Handles Btn_Enregistrer.Click

        Save()
    End Sub

    ''' <summary>
    ''' Maps each section type to its icon; any other value yields Nothing, leaving the heading and
    ''' list item without an image.
    ''' </summary>
    Private Function GetListImage(listType As ListItemType) As Image

        Select Case listType
            Case ListItemType.SuiviFacture
                Return CA_Facturation_Winforms_KyptonToolkit_Forms.PageImage
            Case ListItemType.DetailArticle
                Return CA_Facturation_Winforms_KyptonToolkit_Forms.PackageImage
            Case ListItemType.Destinataire
                Return CA_Facturation_Winforms_KyptonToolkit_Forms.UserImage
            Case ListItemType.Editions
                Return CA_Facturation_Winforms_KyptonToolkit_Forms.PrinterImage
            Case ListItemType.SuiviPaiement
                Return CA_Facturation_Winforms_KyptonToolkit_Forms.MoneyImage
            Case ListItemType.Diminution
                Return CA_Facturation_Winforms_KyptonToolkit_Forms.MinusImage
            Case Else
                Return Nothing
        End Select

    End Function

    ''' ----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Reg�le l'affichage des panels.
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    ''' <DateCreated>25/03/2021</DateCreated>
    ''' <DateModified>25/03/2021</DateModified>
    ''' ====================================================================================================
    Private Sub MajPanels()

        ' DirectCast requires the selected item to be a KryptonListItem; a missing selection stays
        ' Nothing.
        Dim item As KryptonListItem = DirectCast(ListBox_Rubriques.SelectedItem, KryptonListItem)
        ' No selection, e.g. an empty list: every panel is hidden and both headings are cleared.
        If item Is Nothing Then

            ' Pas de s�lection, on cache toutes les rubriques.
            For Each t As KryptonPanel In HeadGrp_Main.Panel.Controls
                If t.Visible Then t.Visible = False
            Next

            ' Modfie l'ent�te d'affichage.
            With HeadGrp_Main
                .ValuesPrimary.Heading = String.Empty
                .ValuesPrimary.Image = Nothing

                .ValuesSecondary.Heading = String.Empty
            End With

        Else

            ' On affiche la rubrique s�lectionn�e.
            Dim itemInfo = CType(item.Tag, ItemInfo)
            For Each t As KryptonPanel In HeadGrp_Main.Panel.Controls
                ' The Tag holds a ListItemType, converted here to Integer for the comparison.
                ' Example: selecting the Destinataire item shows the panel tagged Destinataire and
                ' hides the other five.
                If CType(t.Tag, Integer) = itemInfo.Type Then
                    If Not t.Visible Then t.Visible = True
                Else
                    If t.Visible Then t.Visible = False
                End If
            Next

            ' Modfie l'ent�te d'affichage.
            With HeadGrp_Main
                ' The primary heading shows the item's short text and icon, the secondary one the
                ' description stored in its ItemInfo.
                .ValuesPrimary.Heading = item.ShortText
                .ValuesPrimary.Image = GetListImage(itemInfo.Type)

                .ValuesSecondary.Heading = itemInfo.Description
            End With

        End If
    End Sub

    ''' ----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' G�re l'affichage des rubriques
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    ''' <DateCreated>25/03/2021</DateCreated>
    ''' <DateModified>25/03/2021</DateModified>
    ''' ====================================================================================================
    Private Sub MajRubrique(shortText As String, description As String, eType As ListItemType, bVisible As Boolean)

        '===================================================================================================
        ' On commence par supprimer la rubrique si elle �xiste d�j�.
        '===================================================================================================
        Dim itemInfo As ItemInfo
        ' Looks for an existing entry of this type; an entry is only added when none is found, so
        ' at most one exists.
        For Each item As KryptonListItem In Me.ListBox_Rubriques.Items
            itemInfo = CType(item.Tag, ItemInfo)
            If itemInfo.Type = eType Then
                '===================================================================================================
                ' Suppression de la rubrique S'IL NE FAUT PAS L'AFFICHER.
                '===================================================================================================
                If Not bVisible Then
                    ' Removing inside the For Each is tolerable only because the loop is left
                    ' right after.
                    Me.ListBox_Rubriques.Items.Remove(item)
                End If
                ' Kept or removed, a found entry ends the call, so a visible section already
                ' present is neither duplicated nor given new texts.
                Exit Sub
            End If
        Next

        ' Reached only when no entry of this type exists yet.
        If bVisible Then
            '===================================================================================================
            ' AJOUT de la rubrique dans la liste.
            '===================================================================================================
            Using item As New KryptonListItem
                itemInfo.Type = eType
                itemInfo.Description = description

                item.ShortText = shortText
                item.Image = GetListImage(eType)
                item.Tag = itemInfo

                ' The enum value serves as the insertion index so sections keep enum order, with
                ' an append when the list is shorter. Example: with 3 items, a type of value 4 is
                ' appended since 3 < 4, while a type of value 2 is inserted at index 2.
                If Me.ListBox_Rubriques.Items.Count < eType Then
                    Me.ListBox_Rubriques.Items.Add(item)
                Else
                    Me.ListBox_Rubriques.Items.Insert(CType(eType, Integer), item)
                End If
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Recomputes everything that depends on the invoice state: button and warning visibility, the
    ''' section list, the visible panel and each panel's controls; called from Init, Reload and the
    ''' cancellation checkbox.
    ''' </summary>
    Private Sub MajAffiche()
        If _Facture Is Nothing Then Return

        ' Save and Cancel appear only for an invoice the user may modify, that is not read-only,
        ' while the form is not in LectureSeule mode.
        Btn_Enregistrer.Visible = _Facture.IsAllowedModification And Not _Facture.IsReadOnly And Not Me.LectureSeule
        Btn_Annuler.Visible = _Facture.IsAllowedModification And Not _Facture.IsReadOnly And Not Me.LectureSeule
        ' The warning panel covers the opposite rights case: modification not allowed though the
        ' invoice is neither read-only nor in LectureSeule mode.
        Pan_AvertModifInterdite.Visible = Not _Facture.IsAllowedModification And Not _Facture.IsReadOnly And Not Me.LectureSeule

        ' The warning text is filled even in LectureSeule mode, where the panel stays hidden.
        If Not _Facture.IsAllowedModification And Not _Facture.IsReadOnly Then
            Lbl_Avertissement.Text = "ATTENTION : Cette facture n'est pas modifiable car vous ne disposez pas de droits de type <{0}>".ToFormatInvariant(_Facture.Organisme.LibelleCourt)
        End If

        ' The first three sections are always present; the last three follow the invoice state,
        ' and each call adds or removes them as that state changes.
        MajRubrique("Suivi de la facture", "Informations g�n�rales de suivi de la facture", ListItemType.SuiviFacture, True)
        MajRubrique("Destinataire", "Destinataire de la facture", ListItemType.Destinataire, True)
        MajRubrique("Detail des prestations", "D�tail des prestations de la facture", ListItemType.DetailArticle, True)
        ' And binds tighter than Or, so this reads (HasComplementCotisation And
        ' EstMiseFacturation) Or HasCommande: an invoice with an order always gets the Editions
        ' section.
        MajRubrique("Editions", "Liste des �ditions rattach�es � la facture", ListItemType.Editions, _Facture.HasComplementCotisation And _Facture.EstMiseFacturation Or _Facture.HasCommande)
        MajRubrique("Suivi du paiement", "Suivi des paiements relatifs � cette facture", ListItemType.SuiviPaiement, _Facture.EstMiseFacturation)
        MajRubrique("Diminutions", "Suivi des diminutions de recettes ralatives � cette facture", ListItemType.Diminution, _Facture.HasTitre)

        ' Affiche les panels
        MajPanels()

        ' Each panel refresh returns at once when _Facture is Nothing.
        MajAffiche_SuiviFacture()
        MajAffiche_Destinataire()
        MajAffiche_Articles()
        MajAffiche_Editions()
        MajAffiche_Paiements()
        MajAffiche_Diminutions()

    End Sub

    ''' <summary>
    ''' Without an invoice both buttons are disabled; otherwise they follow IsDirty, and
    ''' _Facture_DataStateChanged reruns this on each data-state change.
    ''' </summary>
    Private Sub MajButtons()
        If _Facture Is Nothing Then
            Btn_Enregistrer.Enabled = False
            Btn_Annuler.Enabled = False
        Else
            Btn_Enregistrer.Enabled = _Facture.IsDirty
            Btn_Annuler.Enabled = _Facture.IsDirty
        End If
    End Sub

    Private Sub Reload()

        If _Facture IsNot Nothing Then
            ' Property-change events are off during the reload and turned back on right after;
            ' ResetCurrentItem below then refreshes the bound controls in one pass.
            _Facture.RaisePropertyChangeEvents = False
            _Facture.Reload()
            _Facture.RaisePropertyChangeEvents = True
        End If

        ' The payment control is reset as in Init before the display is rebuilt.
        ucMajPaiement.Reset()

        ' ResetCurrentItem re-reads only the current item's bound values.
        dBindFacture.ResetCurrentItem()

        MajAffiche()

    End Sub

    ''' <summary>
    ''' Reload and notification follow only when SaveToDatabase returns True; on False the edits
    ''' stay on screen and no event is raised.
    ''' </summary>
    Private Sub Save()

        If _Facture IsNot Nothing Then
            If _Facture.SaveToDatabase Then
                ' The display is rebuilt from the reloaded invoice before listeners receive the
                ' Modification notification.
                Reload()
                OnFactureUpdated(New FactureUpdatedEventArgs(_Facture, ActionRealiseSurObjet.Modification))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Asks only when there are unsaved changes the user may save; answering No reloads, which
    ''' discards them.
    ''' </summary>
    Private Sub CheckSaveState()

        If _Facture IsNot Nothing Then

            ' AndAlso skips the rights test when the copy is clean; inside the parentheses And
            ' evaluates both sides.
            If _Facture.IsDirty AndAlso (_Facture.IsAllowedModification And Not _Facture.IsReadOnly) Then
                If UserMessage.MessageQuestion(MessageQuestionType.YesNo,
                                               "Valider les modifications ?",
                                               "Cette facture a �t� modififi�e. Voulez-vous enregistrer ces modifications avant de poursuivre ?") = UserMessageResponse.Yes Then
                    Save()
                Else
                    Reload()
                End If
            End If

        End If

    End Sub

#Region " Rubriques "

    Private Sub ListBox_Rubriques_SelectedIndexChanged(sender As Object, e As EventArgs) _
                Handles ListBox_Rubriques.SelectedIndexChanged
        ' Each selection change shows the matching panel and updates the headings.
        MajPanels()
    End Sub

    ''' <summary>
    ''' Handles on _Facture follows the field, so assigning a new copy in Init moves the
    ''' subscription to it; this requires the field to be declared WithEvents.
    ''' </summary>
    Private Sub _Facture_DataStateChanged(sender As Object, e As DataStateChangedEventArgs) Handles _Facture.DataStateChanged
        MajButtons()
    End Sub

#Region " Suivi de la facture "

    ''' <summary>
    ''' The invoice flags are read once into locals, then decide which tracking fields are visible
    ''' or read-only.
    ''' </summary>
    Private Sub MajAffiche_SuiviFacture()

        If _Facture Is Nothing Then Return

        Dim hasCommande As Boolean = _Facture.HasCommande
        Dim hasComplementCotisation As Boolean = _Facture.HasComplementCotisation
        Dim estMiseFacture As Boolean = _Facture.EstMiseFacturation
        Dim hasDemFact As Boolean = _Facture.HasDemandeFacturation
        Dim hasTitre As Boolean = _Facture.HasTitre
        Dim hasLotPaiements As Boolean = _Facture.HasLotPaiements
        Dim hasPaiements As Boolean = _Facture.HasPaiements
        Dim hasRelanceCompta As Boolean = _Facture.HasRelanceCompta
        Dim demandeFacturationEstPrelevement As Boolean = _Facture.DemandeFacturationEstPrelevement
        Dim hasIncidentPaiement As Boolean = _Facture.HasIncidentPaiement
        Dim isAnnulee As Boolean = _Facture.Annule

        '==============================================================================================
        ' Suivi de la facture
        '==============================================================================================
        ' On peut modifier la date de facturation s'il n'y pas de rattachement modifiable � la facture
        ' (demande de facturation, titre, lot de paiement, paiement).

        DtPick_Valeur.ReadOnly = (hasDemFact Or hasLotPaiements Or hasPaiements Or hasTitre Or
                                  isAnnulee Or hasCommande Or hasComplementCotisation)

        ' Order and contribution fields appear only when the invoice has them.
        Txt_Commande.Visible = hasCommande
        txtCotisation.Visible = hasComplementCotisation

        ' Mise en facturation.
        DtPick_DtMiseEnFact.Visible = estMiseFacture
        Txt_NumOrdre.Visible = estMiseFacture
        ' The payment deadline also needs DateLimitePaiement to differ from Nothing.
        DtPick_DtLimitePaiement.Visible = estMiseFacture And Not _Facture.DateLimitePaiement = Nothing
        Txt_TotalPayeTTC.Visible = estMiseFacture
        Txt_ResteAPayerTTC.Visible = estMiseFacture
        ' Lot, request, title, direct-debit, reminder and rejection fields each follow their own
        ' flag.
        Txt_LotPaiement.Visible = hasLotPaiements

        Txt_NumDemFacturation.Visible = hasDemFact

        DtPick_DtTitre.Visible = hasTitre
        Txt_NumTitre.Visible = hasTitre

        DtPick_DtPrel.Visible = demandeFacturationEstPrelevement
        txtDtDernRelance.Visible = hasRelanceCompta
        txtTypeRelance.Visible = hasRelanceCompta
        txtDtRejetPrel.Visible = hasIncidentPaiement
        ' Observations become read-only for an invoice linked to an order.
        Txt_Observations.ReadOnly = hasCommande

        '===================================================================================================
        ' Demande d'annulation. Tant que la facture n'a pas de paiement ou tant qu'il n'y a pas de
        ' rattachement modifiable � la facture, on peut annuler la facture. Dans ce cas le motif doit �tre
        ' modifiable. Une fois la facture annulee, les informations de la demande d'annulation ne sont plus
        ' modifiables.
        '===================================================================================================
        Ck_Annule.Visible = Not hasPaiements Or isAnnulee And (hasComplementCotisation Or hasCommande)
        ' The Visible line above reads Not hasPaiements Or (isAnnulee And (hasComplementCotisation
        ' Or hasCommande)); e.g. a paid, cancelled order invoice still shows the box, but this
        ' line disables it.
        Ck_Annule.Enabled = Not hasComplementCotisation And Not hasCommande

        DtPick_DtAnnulation.Visible = isAnnulee
        ' Cancellation date and user are never editable; the motive is editable only without a
        ' complement or an order.
        DtPick_DtAnnulation.ReadOnly = True
        Txt_UserAnnulation.Visible = isAnnulee
        Txt_UserAnnulation.ReadOnly = True
        Txt_MotifAnnulation.Visible = isAnnulee
        Txt_MotifAnnulation.ReadOnly = hasComplementCotisation Or hasCommande

    End Sub

    ''' <summary>
    ''' Cancellation-dependent fields change with the box, so the whole display is recomputed; when
    ''' checked, focus moves to the motive.
    ''' </summary>
    Private Sub Ck_Annule_CheckStateChanged(sender As Object, e As EventArgs) Handles Ck_Annule.CheckStateChanged
        MajAffiche()
        If Ck_Annule.Checked Then
            Txt_MotifAnnulation.Focus()
        End If
    End Sub

#End Region

#Region " Destinataire de la facture "

    ''' <summary>
    ''' The holder control shows only for tiers of type Detenteur; address fields are editable
    ''' unless the invoice is read-only or carries a contribution complement.
    ''' </summary>
    Private Sub MajAffiche_Destinataire()

        If _Facture Is Nothing Then Return

        ctlDetenteur.Visible = (_Facture.NumeroTiers.TypeTiers = TypeTiersEnum.Detenteur)

        Dim b As Boolean = Not _Facture.IsReadOnly And
                           Not _Facture.HasComplementCotisation
        txtDestinataire1.TextEnabled = b
        txtDestinataire2.TextEnabled = b
        txtComplementAdresse.TextEnabled = b
        txtAdressePrincipale.TextEnabled = b
        txtDistributionSpeciale.TextEnabled = b
        txtCodePostal.TextEnabled = b
        txtCommune.TextEnabled = b
        txtPays.TextEnabled = b
        Btn_RechargerAdresse.Enabled = b

    End Sub

    ''' <summary>
    ''' Copies the tiers' billing address onto the invoice; without invoice or tiers nothing
    ''' happens, and a missing address is reported instead.
    ''' </summary>
    Private Sub Btn_RechargerAdresse_Click(sender As Object, e As EventArgs) Handles Btn_RechargerAdresse.Click

        If _Facture Is Nothing Then Return
        If _Facture.Tiers Is Nothing Then Return

        If _Facture.Tiers.AdresseFacturation Is Nothing Then
            UserMessage.MessageCritical("TIERS NON TROUVE",
                                        "L'adresse de facturation du tiers '{0}' de type '{1}' n'a pas p� �tre charg�e.",
                                        _Facture.Tiers.FormattedNumeroTiers, _Facture.NumeroTiers.TypeTiers)
            Exit Sub
        End If
        _Facture.SetCompleteAdresse(_Facture.Tiers.AdresseFacturation)

        ' SetCompleteAdresse changes the object directly, so the current item's bindings are
        ' refreshed to show the new address.
        dBindFacture.ResetCurrentItem()

    End Sub

#End Region

#Region " D�tail des prestations "

    ''' <summary>
    ''' When articles cannot be edited, the notice panel is shown and the grid panel shrinks by its
    ''' height, keeping a 6-pixel margin. Example: a 400-pixel panel with a 40-pixel notice gives
    ''' 400 - 40 - 6 = 354.
    ''' </summary>
    Private Sub MajAffiche_Articles()

        If _Facture Is Nothing Then Return

        If _Facture.HasCommande Or _Facture.HasComplementCotisation Then
            Pan_ArticlesNonModifiables.Visible = True
            SubPan_Articles.Height = Pan_DetailArticles.Height - Pan_ArticlesNonModifiables.Height - 6
        Else
            Pan_ArticlesNonModifiables.Visible = False
            SubPan_Articles.Height = Pan_DetailArticles.Height - 6
        End If

    End Sub

    Private Sub dGrid_Articles_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dGrid_Articles.DataError
        ' Handling DataError stops the grid from showing its default error dialog for binding or
        ' formatting errors.
        e.Cancel = True
    End Sub

    Private Sub dBindArticles_ListChanged(sender As Object, e As ListChangedEventArgs) Handles dBindArticles.ListChanged
        ' The count is refreshed on every list change, e.g. "Nb: 3" for three articles.
        Lbl_TitGridArticles.Text = "Liste des articles factur�s (Nb: {0})".ToFormatInvariant(dBindArticles.Count)
    End Sub

#End Region

#Region " Edition "

    ''' <summary>
    ''' Deletes the selected history entry after confirmation, saves that deletion, tells the
    ''' invoice its editions changed and rebinds; the buttons are refreshed even when the user
    ''' declines.
    ''' </summary>
    Private Sub Btn_Supprimer_Click(sender As Object, e As EventArgs) Handles Btn_Supprimer.Click
        ' CType of Nothing yields Nothing, so without a current entry nothing happens.
        Dim editHisto = CType(dBindEditions.Current, EditHistoViewFact)
        If editHisto IsNot Nothing Then

            If UserMessage.MessageQuestion(MessageQuestionType.YesNo, "Demande de confirmation", "Etes-vous s�r de vouloir supprimer cette �dition de l'historique ?") = UserMessageResponse.Yes Then
                editHisto.Delete()
                editHisto.SaveToDatabase()
                _Facture.InvalidateRelatedEditions()
                dBindEditions.ResetBindings(False)
            End If

            MajBoutons_Editions()

        End If
    End Sub

    ''' <summary>
    ''' Recreates the mailing type recorded in the history entry for its year and asks it to reissue
    ''' that entry, with the form's events connected only during the call.
    ''' </summary>
    Private Sub Btn_Reedition_Click(sender As Object, e As EventArgs) Handles Btn_Reedition.Click

        Dim editHisto = CType(dBindEditions.Current, EditHistoViewFact)
        If editHisto IsNot Nothing Then
            ' CType throws when the created object does not implement IBasePublipostage; only a
            ' Nothing result reaches the error message below.
            _Publipostage = CType(editHisto.Modele.ClassType.CreateInstance(editHisto.Annee), IBasePublipostage)
            If _Publipostage IsNot Nothing Then
                Me.ConnectBaseFormEvents(_Publipostage)
                _Publipostage.Reedition(editHisto)
                Me.DisconnectBaseFormEvents(_Publipostage)
            Else
                UserMessage.MessageCritical("Erreur de chargement d'un publipostage", "Le publipostage que vous voulez r��diter n'a pu �tre charg�.")
            End If
            ' Clearing the field means it holds an instance only while a reissue runs.
            _Publipostage = Nothing

        End If

    End Sub

#End Region

#End Region

#End Region

End Class
End Namespace
