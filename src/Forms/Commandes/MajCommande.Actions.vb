Imports GallaTor.UI.Core
Imports GallaTor.Objets.References
Imports GallaTor.Objets.Core
Imports GallaTor.Winforms.KryptonToolkit.Forms
Imports GallaTor.UI.Specialized
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Objets.ModeleCommande
Imports GallaTor.Winforms.Core
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports GallaTor.Objets.Editions
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.CompteTiers
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Dialogs

Namespace Forms.Commandes
    Partial Public NotInheritable Class MajCommande
        Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm
        Implements IMajCommandeForm

        Private Sub OnCommandeUpdated(e As CommandeUpdatedEventArgs)
            RaiseEvent CommandeUpdated(Me, e)
        End Sub

        Public Sub New(services As IServiceProvider)
            MyBase.New(services)

            Me.InitializeComponent()
        End Sub
        Public Sub Init(prest As Prestation)
            Me.Init(prest, Nothing)
        End Sub
        ''' <summary>
        ''' Creation mode offers every year from 2000 up to the year after the current one, all
        ''' mapped to the same prestation.
        ''' </summary>
        Public Sub Init(prest As Prestation, initAnnee As Annee)
            ArgumentNullException.ThrowIfNull(prest, NameOf(prest))

            _Mode = ModeMajObjet.Creation

            Dim dictParams As New MajCommandeInitDictionary
            dictParams.Fill(New Annee(2000), Annee.CurrentAnnee + 1, prest)
            Me.InitializeValues(dictParams, initAnnee)
        End Sub
        ''' <summary>
        ''' The bon fixes both the year and the prestation, so the dictionary has a single entry. A
        ''' bon without either is rejected.
        ''' </summary>
        Public Sub Init(bon As BonCommande)
            ArgumentNullException.ThrowIfNull(bon, NameOf(bon))
            If bon.Prestation Is Nothing Then Throw New ArgumentNullException("bon")
            If bon.Annee Is Nothing Then Throw New ArgumentNullException("bon")

            _Mode = ModeMajObjet.Creation
            _InitBon = bon
            Dim dictParams As New MajCommandeInitDictionary From {{bon.Annee, bon.Prestation}}
            Me.InitializeValues(dictParams, bon.Annee)
        End Sub
        Public Sub Init(params As MajCommandeInitDictionary)
            Me.Init(params, Nothing)
        End Sub
        Public Sub Init(params As MajCommandeInitDictionary, initAnnee As Annee)
            _Mode = ModeMajObjet.Creation
            Me.InitializeValues(params, initAnnee)
        End Sub
        ''' <summary>
        ''' The order is copied, so edits on this form never touch the caller's object, and Reset
        ''' can go back to this copy.
        ''' </summary>
        Public Sub Init(cde As Commande)
            ArgumentNullException.ThrowIfNull(cde, NameOf(cde))

            _Mode = ModeMajObjet.Modification
            _InitCommande = cde.Copy

            Dim dictParams As New MajCommandeInitDictionary From {{cde.Annee, cde.Prestation}}
            Me.InitializeValues(dictParams, cde.Annee)
        End Sub
        Private Sub For_FormLoaded(sender As Object, e As EventArgs) Handles MyBase.FormLoaded
            Me.Reset(Nothing, True)
        End Sub
        ''' <summary>
        ''' The reset on activation runs at most once, even though Activated fires each time the
        ''' form regains focus.
        ''' </summary>
        Private Sub For_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
            If Not _ResetExecutedOnActivated Then
                Me.Reset(Nothing, True)
                _ResetExecutedOnActivated = True
            End If
        End Sub
        Public Property LectureSeule As Boolean = False Implements IMajCommandeForm.LectureSeule
        Private Sub Btn_Fermer_Click(sender As Object, e As EventArgs) Handles Btn_Fermer.Click
            Me.Close()
        End Sub
        Private Sub btnVoirFacture_Click(sender As Object, e As EventArgs) Handles btnVoirFacture.Click
            If _Commande Is Nothing OrElse _Commande.Facture Is Nothing Then
                Return
            End If

            ' Only orders that are not yet validated are checked. No cancels, Yes saves and
            ' reloads first. Any other answer reloads the invoice, so its unsaved edits do not
            ' reach the invoice dialog.
            If Not _Commande.CommandeValidee Then
                ' Alertes si la commande est non valid�e et modifi�e
                Dim alert As UserMessageResponse = Me.CheckSaveState()
                If alert = UserMessageResponse.No Then
                    Return
                ElseIf alert = UserMessageResponse.Yes Then
                    ' Lancement de la validation des changements, car l'utilisateur a demand� 
                    ' � ce que les changements soient sauvegard�s avant de poursuivre.
                    ' Ca sous-entend que Me ferme donc plus tard, et donc qu'une remise � zero supl�mentaire 
                    ' pourrait �tre faite: il faut donc utilisr une action particuli�re Reset...
                    Me.Valider(AfterValidateAction.LoadForModif)
                Else
                    ' On remet la facture dans son �tat avant modif pour les autres 
                    ' �l�ments de la commande ne soient pas sauvegard�s...
                    _Commande.Facture.Reload()
                End If
            End If

            Using MF As New MajFacture(Me.Services)
                MF.Init(_Commande.Facture)
                MF.LectureSeule = Me.LectureSeule
                MF.ShowDialog(InitialFormPosition.CenterOnParentForm, Me)
            End Using

            ' The invoice dialog may have changed data shown here.
            Reset()
        End Sub
        Private Sub btn_Reinitialiser_Click(sender As Object, e As EventArgs) Handles btn_Reinitialiser.Click
            ' Raised before the reset, while _Commande is still the order being discarded.
            If Not _Commande Is Nothing Then Me.OnCommandeUpdated(New CommandeUpdatedEventArgs(_Commande, ActionRealiseSurObjet.Reset))

            Me.Reset()
        End Sub
        Private Sub Btn_Valider_Click(sender As Object, e As EventArgs) Handles Btn_Valider.Click
            Me.Valider(AfterValidateAction.CloseForm)
        End Sub
        Private Sub Btn_ValiderNew_Click(sender As Object, e As EventArgs) Handles Btn_ValiderNew.Click
            Me.Valider(AfterValidateAction.NewCommande)
        End Sub
        Private Sub Btn_ImprimerRecu_Click(sender As Object, e As EventArgs) Handles Btn_ImprimerRecu.Click
            If _Commande Is Nothing OrElse _Bon Is Nothing Then Exit Sub

            Dim bonPub As ICommandePublipostage = TryCast(_Bon, ICommandePublipostage)
            If bonPub Is Nothing Then Exit Sub

            ' Valider runs only for an order that is not validated, and printing continues only if
            ' that save succeeded. Valider reloads _Commande, so Facture is read afterwards.
            If _Commande.CommandeValidee OrElse Me.Valider(AfterValidateAction.LoadForModif) Then
                ' La sauvegarde/validation a �t� r�ussie, ou bien, les changements ont �t�
                ' ignor�s car Commande non valid�e.

                If _Commande.Facture Is Nothing Then
                    UserMessage.MessageCritical("Impossible d'imprimer le re�u",
                    "Le re�u correspondant � cette commande ne peut �tre imprim� car aucune facture rattach�e n'a p� �tre charg�e.")
                Else
                    Dim fact As Facture = _Commande.Facture
                    bonPub.LoadPublipostageRecu(fact)
                    If bonPub.Publipostage IsNot Nothing Then
                        ' Base form events are connected only for the time of the print and
                        ' disconnected before the mailing is reset.
                        Me.ConnectBaseFormEvents(bonPub.Publipostage)
                        ' The first print creates a new edition. Later prints re-issue the first
                        ' existing edition view instead of adding another.
                        If Not fact.HasEditions Then
                            ' Pas d'�ditions faites pour cette facture: on cr�e le nouvel �dition
                            bonPub.AjouterElement(fact)
                            bonPub.Print()
                        Else
                            ' Une �dition a d�j� �t� faite pour cette facture: on r��dite
                            bonPub.Reedition(fact.EditViews(0))
                        End If
                        Me.DisconnectBaseFormEvents(bonPub.Publipostage)
                        bonPub.ResetPublipostage()

                        ' On informe du chargement de la facture avant de re-init. l'IND
                        Me.OnCommandeUpdated(New CommandeUpdatedEventArgs(_Commande, ActionRealiseSurObjet.Modification))

                        ' Et on remet � Z�ro car les dates d'histo ont chang�es!
                        Me.GotoModifMode()
                        Me.Reset()
                    End If
                End If
            End If
        End Sub
        Private Sub Btn_PrintAnomalieCheque_Click(sender As Object, e As EventArgs) Handles Btn_PrintAnomalieCheque.Click
            If _Commande Is Nothing OrElse _Bon Is Nothing Then Exit Sub

            Dim bonPub As ICommandePublipostage = TryCast(_Bon, ICommandePublipostage)
            If bonPub Is Nothing Then Exit Sub

            If _Commande.CommandeValidee OrElse Me.Valider(AfterValidateAction.LoadForModif) Then
                ' La sauvegarde/validation a �t� r�ussie, ou bien, les changements ont �t�
                ' ignor�s car Commande non valid�e.

                If _Commande.Facture Is Nothing Then
                    UserMessage.MessageCritical("Impossible d'imprimer la lettre d'anomalie",
                    "La lettre d'anomalie ch�que correspondant � cette commande ne peut �tre imprim� car aucune facture rattach�e n'a p� �tre charg�e.")
                Else
                    Dim fact As Facture = _Commande.Facture
                    ' The question is only asked when a letter already exists. Any answer other
                    ' than No prints a new one.
                    If fact.EditionLettreAnomalie Is Nothing OrElse
                            UserMessage.MessageQuestion(MessageQuestionType.NonOui, "ATTENTION", "Une lettre d'anomalie ch�que a d�j� �t� �dit�e le {0}. Etes-vous s�r de vouloir �diter une nouvelle lettre d'anomalie ch�que ?", _Commande.Facture.EditionLettreAnomalie.DernierSuivi.DateHeureEdition.ToShortDateString) <> UserMessageResponse.No Then
                        bonPub.LoadPublipostageRenvoiCheque(fact)
                        If bonPub.Publipostage IsNot Nothing Then
                            Me.ConnectBaseFormEvents(bonPub.Publipostage)
                            bonPub.AjouterElement(fact)
                            bonPub.Print()
                            Me.DisconnectBaseFormEvents(bonPub.Publipostage)
                            bonPub.ResetPublipostage()

                            ' On informe du chargement de la facture avant de re-init. l'IND
                            Me.OnCommandeUpdated(New CommandeUpdatedEventArgs(_Commande, ActionRealiseSurObjet.Modification))

                            ' Et on remet � Z�ro car les dates d'histo ont chang�es!
                            Me.GotoModifMode()
                            Me.Reset()
                        End If

                    End If
                End If
            End If
        End Sub
        Private Sub Btn_ImprimerCdeFabricant_Click(sender As Object, e As EventArgs) Handles Btn_ImprimerCdeFabricant.Click
            If _Commande Is Nothing OrElse _Bon Is Nothing Then Exit Sub

            Dim bonPub As ICommandePublipostage = TryCast(_Bon, ICommandePublipostage)
            If bonPub Is Nothing Then Exit Sub

            If _Commande.CommandeValidee OrElse Me.Valider(AfterValidateAction.LoadForModif) Then
                ' La sauvegarde/validation a �t� r�ussie, ou bien, les changements ont �t�
                ' ignor�s car Commande non valid�e.

                If _Commande.CanEditBonCommandeFabricant = False And _Commande.CanReeditBonCommandeFabricant = False Then Exit Sub

                bonPub.LoadPublipostageBonFabricant(_Commande)
                If bonPub.Publipostage IsNot Nothing Then
                    Me.ConnectBaseFormEvents(bonPub.Publipostage)
                    ' The first print adds the order as a new element. Otherwise the first
                    ' existing supplier-order edition is re-issued.
                    If Not _Commande.HasEditionsBonFabricant Then
                        ' Pas d'�ditions faites pour cette facture: on cr�e le nouvel �dition
                        _Commande.Selected = True
                        bonPub.AjouterElement(_Commande)
                        bonPub.Print()
                    Else
                        ' Une �dition a d�j� �t� faite pour cette facture: on r��dite
                        bonPub.Reedition(_Commande.EditionsBonFabricant.Item(0))
                    End If
                    Me.DisconnectBaseFormEvents(bonPub.Publipostage)
                    bonPub.ResetPublipostage()

                    ' On informe du chargement de la facture avant de re-init. l'IND
                    Me.OnCommandeUpdated(New CommandeUpdatedEventArgs(_Commande, ActionRealiseSurObjet.Modification))

                    ' Et on remet � Z�ro car les dates d'histo ont chang�es!
                    Me.GotoModifMode()
                    Me.Reset()
                End If
            End If
        End Sub
        ''' <summary>
        ''' A cancelled invoice also turns off bon validation when saving, as set in Valider.
        ''' </summary>
        Private Sub Ck_Annule_CheckedChanged(sender As Object, e As EventArgs) Handles Ck_Annule.CheckedChanged
            If _Commande Is Nothing Then Exit Sub

            _Commande.FactureAnnule = Ck_Annule.Checked

            Me.MajAffiche()
            If Ck_Annule.Checked Then
                txtMotifAnnulation.Focus()
            End If
        End Sub
        ''' <summary>
        ''' Only prepares the year list, combos and parameters. The order itself is built by Reset
        ''' once the form has loaded.
        ''' </summary>
        Private Sub InitializeValues(params As MajCommandeInitDictionary, initAnnee As Annee)
            ArgumentNullException.ThrowIfNull(params, NameOf(params))

            Me.hgr_Articles.Dock = DockStyle.Fill
            Me.hgr_Articles.Panel.AutoScroll = True

            ' The selectable years are exactly the keys of the parameter dictionary.
            Me.ctlAnnee.FillAnnees(AnneeCollection.NewInstance(params.Keys).ToRenewedAnneeCollection)
            If initAnnee IsNot Nothing Then Me.ctlAnnee.Annee = initAnnee.ToRenewedAnnee()
            Me.LoadCombos()

            _Prestations = params
            If initAnnee IsNot Nothing Then _InitAnnee = initAnnee.Copy
        End Sub
        ''' <summary>
        ''' With no bon, or a bon that allows no type, the invoice type combo is emptied.
        ''' </summary>
        Private Sub LoadCombos()
            ' Type Facture
            If _Bon IsNot Nothing Then
                Dim strTiers As String = _Bon.AllowedTypeFacture

                If String.IsNullOrEmpty(strTiers) Then
                    Me.cmbTypeFacture.Clear()
                Else
                    Dim coll As New RefDiversComboItemCollection
                    Dim lst As New List(Of String)
                    ' Each character of AllowedTypeFacture is one invoice type code. For example,
                    ' "OF" yields codes "O" and "F".
                    For Each c As Char In strTiers.ToArray
                        lst.Add(c.ToString(Globalization.CultureInfo.InvariantCulture))
                    Next
                    For Each ref As RefFacturationDivers In RefFacturationDiversCollection.Load("FATYFA", lst)
                        coll.Add(ref)
                    Next
                    Me.cmbTypeFacture.Initialize(coll)
                End If
            Else
                Me.cmbTypeFacture.Clear()
            End If

            ' Type paiement
            Dim collPaiement As New RefDiversComboItemCollection
            ' Payment types come from this fixed list of five codes. A code missing from the
            ' reference table simply does not appear.
            Dim lstPaiement As New List(Of String) From {"C", "E", "A", "V", "M"}
            For Each ref As RefFacturationDivers In RefFacturationDiversCollection.Load("FATYPA", lstPaiement)
                collPaiement.Add(ref)
            Next
            Me.cmbTypePaiement.Initialize(collPaiement)

            ' Fabricant
            Dim collFabricant As New RefDiversComboItemCollection
            For Each ref As RefFacturationDivers In RefFacturationDiversCollection.Load("CDFABR")
                collFabricant.Add(ref)
            Next
            Me.cmbFabricant.Initialize(collFabricant)

            ' Affichage type facture
            Me.MajAfficheTypeFacture()
        End Sub
        Private Sub Reset()
            Me.Reset(Nothing, False)
        End Sub
        ''' <summary>
        ''' Rebuilds the whole screen from a fresh order. It is a no-op before the form has loaded,
        ''' and a no-op while a reset is already running. Events raised during the rebuild can call
        ''' back into Reset, and the flag stops that from nesting.
        ''' </summary>
        Private Sub Reset(dtValeur As DateOnly, rebuildControls As Boolean)
            If Not Me.Loaded Then Exit Sub
            If _IsProcessing_Reset Then Exit Sub

            _IsProcessing_Reset = True
            ' The date selector handlers are detached while values are being rebuilt, so setting
            ' DateValeur does not trigger a nested reset. They are re-attached only after binding
            ' and clamping are done.
            RemoveHandler Me.lblDateValeur.Enter, AddressOf lblDateSaisie_Enter
            RemoveHandler Me.lblDateValeur.Validated, AddressOf lblDateSaisie_Validated
            Me.ctlPeriode.DataBindings.Clear()
            ' Binding to the type keeps the column layout while _Commande is replaced, so no
            ' control stays bound to the old order.
            Me.dBindCommande.DataSource = GetType(Commande)
            _Commande = Nothing
            Me.SelectTiers.Reset()
            ' Init d'une nouvelle commande
            _Commande = Me.GiveCommandeInitiale

            ' Verrouillage de l'�tat de Commande pour �viter les ex�cutions imbriqu�es
            Dim lockGuid As Guid = _Commande.LockDateStateValue()

            ' Rebuilding controls can load a different BonCommande, and that can adjust
            ' DateValeur. The loop reloads and rebuilds until DateValeur stays the same across one
            ' rebuild. When rebuildControls is False it only reconnects the existing controls and
            ' does a single pass.
            Do
                ' Si petite date => init derni�re valeur saisie avec cette petite date.
                ' Sinon: init avec la derni�re date rentr�e vide! (Equivaut � vider le champ)
                If dtValeur <> Nothing Then _Commande.DateValeur = dtValeur

                If Not rebuildControls Then
                    ' Rien avoir avec la suite: on a fini d'analyser le topo
                    Me.ReconnectControls()
                    Exit Do
                End If

                ' Ajout du 16/03/2012: dans le cas ou les controles sont recrees sur un chgt de 
                ' date, une nouvelle ReferencePeremptoire initale est cree ce qui se traduit par 
                ' un BonCommande initiale potentiellement differente. Si tel est le cas, nous
                ' recrons alors de nouveaux controles, �tant donn� que le BonCommande 
                ' est different. La nouvelle DateValeur a ete adaptee par le setting de toute 
                ' maniere!
                Dim oldDtValeur As DateOnly = _Commande.DateValeur
                ' Recreation des controles
                Me.ChargeBonDeCommande()
                Me.BuildControls()
                ' A-t-on de nouveaux controles a recalculer a cette nouvelle date de valeur?
                If oldDtValeur <> _Commande.DateValeur Then
                    ' Oui: on recommence. Mais plus de chance!
                    ' On va �tre oblig� de se fader toute une econ-> affichage etc car les datas
                    ' vont avoir chang�es.
                    Continue Do
                Else
                    ' Non tout est ok, le bon correct traite actuellement correctement la precedente valeur
                    ' de saisie: on sort!
                    Exit Do
                End If
            Loop

            ' Keeps the value date within the bon's allowed range. For example, a date before
            ' MinDate becomes MinDate.
            If _Bon IsNot Nothing Then
                If _Commande.DateValeur < _Bon.MinDate Then _Commande.DateValeur = _Bon.MinDate
                If _Commande.DateValeur > _Bon.MaxDate Then _Commande.DateValeur = _Bon.MaxDate
            End If

            ' With no bon the order carries an empty Uid rather than a stale one.
            _Commande.BonCommandeUid = If(_Bon Is Nothing, String.Empty, _Bon.UniqueId)

            Me.dBindCommande.DataSource = _Commande
            ' False means only values changed, not the schema, so the bound columns are kept.
            Me.dBindCommande.ResetBindings(False)
            ' Mise a jour des dictionnaires
            Me.MajToutTarifs()
            ' Affichage
            Me.MajAffiche()

            ' Focus is only set on a plain reset. It goes to the tiers selector, or to the comment
            ' box if the selector refuses focus.
            If dtValeur = Nothing Then
                ' Ajout 20/03/2016: si aucune tiers n'est saisi, on met le focus ici.
                If Not Me.SelectTiers.Focus() Then
                    ' S'il bon a f�lute: � l'observation!
                    Me.Txt_Commentaire.Focus()
                End If
            End If

            ' Pour le cas d'objet � initialisations multiples en passant de r�cup�ration de la r�f�rence
            '  tiers... soit via le 4eme palier du selecteur, soit via le s�lecteur de grand compte � 
            ' l'accueil (par exemple).
            If _Commande.NumeroTiers Is Nothing OrElse Not _Commande.NumeroTiers.IsValid Then
                ' Le tiers s�lectionn� apparait dans le bind est donc invalide;
                ' Cas arriv�: grand compte rempli sur l'acceuil, tous les articles sont alors valid�s
                ' sans v�rif. si le tiers est vide, car en effet, apr�s l'appuie sur le bouton en l'occurence,
                '   une fen�tre apparait pour choisir automatiquement le tiers aveec la possiblit�
                '   de fournir sa propre r�f�rence tiers. Le bon est alors envoy� ici, et, il y a recursivit�s.
                Me.SelectTiers.Reset()
            End If

            ' This must stay after the binding and the clamping above; otherwise those assignments
            ' would fire the date handlers.
            AddHandler Me.lblDateValeur.Enter, AddressOf lblDateSaisie_Enter
            AddHandler Me.lblDateValeur.Validated, AddressOf lblDateSaisie_Validated

            ' D�verrouillage de l'�tat de Commande
            _Commande.UnlockDataStateValue(lockGuid)

            ' The flag is cleared before the final refresh, so a reset triggered from
            ' MajAfficheTypeFacture is not swallowed.
            _IsProcessing_Reset = False

            ' Re-affichage apr�s traitement.
            Me.MajAfficheTypeFacture()
        End Sub
        ''' <summary>
        ''' Builds the starting order for a reset. A new order is made in creation mode, and in
        ''' modification mode it is a fresh copy of the initial order, so unsaved edits are dropped.
        ''' It returns Nothing when no year is selected.
        ''' </summary>
        Private Function GiveCommandeInitiale() As Commande
            If Me.ctlAnnee.Annee Is Nothing Then
                Return Nothing
            Else
                Dim cde As Commande
                Dim strType As String
                ' D�but des factures en janvier 2021 : R => O
                If Me.ctlAnnee.Annee < 2021 Then
                    strType = If(_Bon Is Nothing, "R", _Bon.TypeFactureDefaut)
                Else
                    strType = If(_Bon Is Nothing, "O", _Bon.TypeFactureDefaut)
                End If
                If _Mode = ModeMajObjet.Creation Then
                    cde = New Commande
                    ' A year passed to Init wins over the selector. The year must be a key of
                    ' _Prestations, or the lookup below fails.
                    If _InitAnnee IsNot Nothing Then
                        cde.Annee = _InitAnnee.Copy
                    Else
                        cde.Annee = Me.ctlAnnee.Annee.ToOldAnnee
                    End If
                    cde.Organisme = _Prestations.Item(cde.Annee).Organisme
                    cde.Prestation = _Prestations.Item(cde.Annee)
                    cde.TypeFacture = strType
                    ' Only type "R" gets a default payment type.
                    cde.TypePaiement = If(strType = "R", "C", String.Empty)
                    cde.BonCommandeUid = If(_Bon Is Nothing, String.Empty, _Bon.UniqueId)
                ElseIf _Mode = ModeMajObjet.Modification Then
                    cde = _InitCommande.Copy()
                Else
                    Throw New InvalidOperationException("Le mode de mise � jour n'est pas initialis� correctement.")
                End If
                cde.LoadAllRelated()
                Return cde
            End If
        End Function
        ''' <summary>
        ''' Reloads the saved order and its editions, then takes a copy as the new baseline. Later
        ''' resets then show the saved state, including updated edition dates.
        ''' </summary>
        Private Sub GotoModifMode()
            _Mode = ModeMajObjet.Modification
            _Commande.Reload()
            _Commande.ReloadRelatedEditions()
            _InitCommande = _Commande.Copy
        End Sub
        Private Function CommandeValidator() As Boolean
            Return _Bon.ValidateCommande(_Commande)
        End Function
        ''' <summary>
        ''' Saves the order and then runs the requested follow-up. It returns False when the order
        ''' has no active article or the save fails.
        ''' </summary>
        Private Function Valider(action As AfterValidateAction) As Boolean
            ' Force MAJ colonnes commentaire, la maj peut ne pas se faire automatiquement... Pate il faut le temps...
            Dim c As String = _Commande.Commentaire
            ' Force le changement par une valeur fictive
            _Commande.Commentaire = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
            ' Assigning a different value and then the original one forces a change notification,
            ' so the comment is saved even if its binding has not pushed it yet.
            _Commande.Commentaire = c

            ' Pushes pending control edits into _Commande before articles are inspected.
            Me.dBindCommande.EndEdit()

            ' Suppression des objets � quantit� nulle avant sauvegarde
            For Each art As CdeArticle In _Commande.Articles
                ' Zero-quantity articles are deleted before saving. An article deleted by an
                ' earlier attempt is restored if its quantity is non-zero again, so the order of
                ' attempts does not matter.
                If art.NombreElement = 0 Then
                    art.Delete()
                ElseIf art.DataState = DataState.Deleted Then
                    art.Undelete()
                End If
            Next

            ' Validation par bon
            ' Uniquement si la facture pas annul�e
            _Commande.Validator = If(_Commande.FactureAnnule, Nothing, New ExternalEntityValidationFunc(AddressOf Me.CommandeValidator))

            ' Le cas des commandes � z�ro articles est rejet�e � la fin juillet 2015: ne peut jamais arriver.
            If _Commande.Articles.ActiveItems.Count = 0 Then
                ' An order with no active article is never saved. The user gets no message here.
                Return False
            Else
                Dim resultat As Boolean
                _Commande.BonCommandeUid = If(_Bon Is Nothing, String.Empty, _Bon.UniqueId)

                If _Commande.SaveToDatabase() Then

                    ' Raise Event Validation
                    If _Mode = ModeMajObjet.Creation Then
                        ' Listeners hear Ajout or Modification before the follow-up action
                        ' replaces or closes the order.
                        OnCommandeUpdated(New CommandeUpdatedEventArgs(_Commande, ActionRealiseSurObjet.Ajout))
                    Else
                        OnCommandeUpdated(New CommandeUpdatedEventArgs(_Commande, ActionRealiseSurObjet.Modification))
                    End If

                    If action = AfterValidateAction.CloseForm Then
                        ' On ferme
                        Me.Close()
                    ElseIf action = AfterValidateAction.NewCommande Then
                        ' Remise � Z�ro
                        _Mode = ModeMajObjet.Creation
                        _InitCommande = Nothing
                        Me.Reset()
                    ElseIf action = AfterValidateAction.LoadForModif Then
                        Me.GotoModifMode()
                        Me.Reset()
                    End If
                    resultat = True
                Else
                    resultat = False
                End If
                ' R�accrochage eventuel: dbll_Validator supprime la databinding
                Me.dBindCommande.ResetBindings(False)
                Return resultat
            End If

        End Function
        Private Function CheckSaveState() As UserMessageResponse
            ' Nothing is the enum's default value. Callers only act specially on Yes and No.
            If _Commande Is Nothing Then Return Nothing

            ' Alerte si commande non valid�e modifi�e
            If _Commande.IsDirty AndAlso _Commande.IsAllowedModification And Not _Commande.IsReadOnly And Not Me.LectureSeule Then
                Return UserMessage.MessageQuestion(MessageQuestionType.NonOui, "Valider les modifications ?", "Cette commande a �t� modififi�e. Voulez-vous enregistrer ces modifications avant de poursuivre ?")
            Else
                Return Nothing
            End If
        End Function
        Private Sub NombreElementValueChanged(sender As Object, e As EventArgs)
            Dim box As DecimalTextBox = TryCast(sender, DecimalTextBox)
            If box IsNot Nothing Then
                Me.UpdateNombreElement(box.Value, box.Tag)
            End If
        End Sub
        ''' <summary>
        ''' The article is found through the Guid stored in the control's Tag. Totals are
        ''' recalculated before display, and bon-specific articles are adjusted only for an order
        ''' that is not validated and has a prestation.
        ''' </summary>
        Private Sub UpdateNombreElement(newValue As Decimal, tag As Object)
            If _Commande Is Nothing Then Exit Sub
            Dim art As CdeArticle = _Commande.Articles.FindObjectByGuid(tag.ToString(), False)
            If art Is Nothing Then Exit Sub

            art.NombreElement = newValue
            _Commande.RecalculTotaux()
            Me.MajAfficheArticle(art)

            If _Commande.Prestation IsNot Nothing And Not _Commande.CommandeValidee Then _Bon.MajArticleSpecifique(_Commande)

            ' Refresh totaux des groupes
            For Each groupe As BonGroupeArticle In _Bon.Groupes.Values
                ' Only groups that show a price or article total need refreshing.
                If groupe.AvecTotalPrix Or groupe.AvecTotalArticles Then Me.MajAfficheSousTotalGroupe(groupe)
            Next
            ' Refresh total g�n�ral
            dBindCommande.ResetBindings(False)
        End Sub
        Private Sub ObservationsValidated(sender As Object, e As EventArgs)
            Dim box As Krypton.Toolkit.KryptonTextBox = TryCast(sender, Krypton.Toolkit.KryptonTextBox)
            If box Is Nothing Then Exit Sub

            ' The Tag holds the article Guid. An unknown Guid leaves the observations unchanged.
            Dim art As CdeArticle = _Commande.Articles.FindObjectByGuid(box.Tag.ToString(), False)
            If art Is Nothing Then Exit Sub

            art.Observations = box.Text
        End Sub

    End Class
End Namespace
