' Refreshes an order-editing form from the current order (_Commande) and its chosen order template
' (_Bon). MajToutTarifs recomputes each article's discount rate, then redraws each article row and
' each group subtotal. Those controls are found by names built from the group rank and the article
' suffix, and any that are absent are skipped. MajAffiche sets what is enabled and visible from
' the creation mode, the validated state and the template's options, then finishes with
' MajAfficheTypeFacture. ChargeBonDeCommande sets the _Bon that these display methods read.
Imports GallaTor.Extensions
Imports GallaTor.UI.Core
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports GallaTor.Winforms.KryptonToolkit.Forms
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Objets.ModeleCommande
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Controls
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.CompteTiers
Imports Lordaren.Winforms.KryptonToolkit.Controls
Imports Krypton.Toolkit

Namespace Forms.Commandes
Partial NotInheritable Class MajCommande
    Inherits BaseForm
    Implements IMajCommandeForm

#Region " Fields "

#End Region

#Region " Controls "

#End Region

#Region " Properties "

    ''' <summary>
    ''' Sums net HT and element counts over the order's articles in this group's rank. For example,
    ''' two rank-2 articles with net 10.00 and 5.50 HT and counts 1 and 3 give a count box of 4 and
    ''' a label of 15.50 HT.
    ''' </summary>
    Private Sub MajAfficheSousTotalGroupe(gr As BonGroupeArticle)

        Dim pht As Decimal = 0
        Dim nb As Decimal = 0
        For Each art In _Commande.Articles
            If art.RangGroupe = gr.Rang Then
                pht += art.Net.HT
                nb += art.NombreElement
            End If
        Next

        ' Looking up a missing key returns Nothing, so the checks below skip absent controls, but
        ' a control of another type under that name throws InvalidCastException.
        Dim GrpBox As GroupBoxPanel = DirectCast(hgr_Articles.Panel.Controls("GrpBox_" & gr.Rang.ToNumberInvariantString), GroupBoxPanel)
        If GrpBox IsNot Nothing Then

            ' The count and the price total are each shown only when the group enables them.
            If gr.AvecTotalArticles Then
                Dim Txt_GrpTotalArt As DecimalTextBox = DirectCast(GrpBox.Panel.Controls("Txt_GrpTotalArt_" & gr.Rang.ToNumberInvariantString), DecimalTextBox)
                If Txt_GrpTotalArt IsNot Nothing Then
                    Txt_GrpTotalArt.Value = nb
                End If
            End If

            If gr.AvecTotalPrix Then
                Dim Lbl_GrpTotal As KryptonLabel = DirectCast(GrpBox.Panel.Controls("Lbl_GrpTotal_" & gr.Rang.ToNumberInvariantString), KryptonLabel)
                If Lbl_GrpTotal IsNot Nothing Then
                    Lbl_GrpTotal.Text = (pht).ToCurrencyString(2) & " HT"
                End If
            End If

        End If

    End Sub

    Private Sub MajAfficheTypeFacture()
        Dim ref = TryCast(cmbTypeFacture.SelectedModel, RefFacturationDivers)

        ' With no invoice type selected, the type list is locked and every payment, receipt,
        ' anomaly and discount control is hidden.
        If ref Is Nothing Then
            cmbTypeFacture.ListeEnabled = False
            cmbTypePaiement.Visible = False
            txtDetailPaiement.Visible = False
            Btn_ImprimerRecu.Visible = False
            lblDateRecu.Visible = False
            Btn_PrintAnomalieCheque.Visible = False
            lblDtLettreAnomalie.Visible = False
            lbl_InfoRemise.Visible = False
        Else
            ' Payment type, payment detail, receipt and cheque-anomaly controls appear only for
            ' invoice type "R".
            cmbTypePaiement.Visible = (ref.ValRef = "R")
            cmbTypePaiement.ResetBindings()
            txtDetailPaiement.Visible = (ref.ValRef = "R")
            Btn_ImprimerRecu.Visible = (ref.ValRef = "R")
            lblDateRecu.Visible = (ref.ValRef = "R")
            Btn_PrintAnomalieCheque.Visible = (ref.ValRef = "R")
            lblDtLettreAnomalie.Visible = (ref.ValRef = "R")

            ' The discount note applies only to type "P" and is hidden when the automatic rate is
            ' zero. A rate of 0.05 is formatted by {0:P2} as a culture-dependent 5.00 %.
            If (_Commande IsNot Nothing) AndAlso (_Commande.Prestation IsNot Nothing) AndAlso (ref.ValRef = "P") Then
                lbl_InfoRemise.Text = "Avec une remise de {0:P2}".ToFormat(_Commande.Prestation.TauxRemisePrelAuto)
                lbl_InfoRemise.Visible = _Commande.Prestation.TauxRemisePrelAuto <> 0
            Else
                lbl_InfoRemise.Visible = False
            End If
        End If

    End Sub

    Private Sub MajAfficheArticle(art As CdeArticle)

        Dim GrpBox As GroupBoxPanel = DirectCast(hgr_Articles.Panel.Controls("GrpBox_" & art.RangGroupe.ToNumberInvariantString), GroupBoxPanel)
        If GrpBox IsNot Nothing Then
            ' Layout is suspended while several labels and boxes in the group change, and resumed
            ' once at the end.
            GrpBox.SuspendLayout()

            Dim Lbl_PrxUnit As KryptonLabel = DirectCast(GrpBox.Panel.Controls("Lbl_PrxUnit" & art.RangControleSuffix), KryptonLabel)
            If Lbl_PrxUnit IsNot Nothing Then
                ' Undiscounted unit prices show two decimals, and discounted ones show three.
                If art.TauxRemise = 0 Then
                    Lbl_PrxUnit.Text = ("x {0:C2} HT".ToFormat(art.MontantUnitTotalHT))
                Else
                    Lbl_PrxUnit.Text = ("x {0:C3} HT".ToFormat(art.MontantUnitTotalHT))
                End If
            End If

            Dim Lbl_Total As KryptonLabel = DirectCast(GrpBox.Panel.Controls("Lbl_Total" & art.RangControleSuffix), KryptonLabel)
            If Lbl_Total IsNot Nothing Then
                Lbl_Total.Text = "{0:C2} HT".ToFormat(art.Net.HT)
            End If

            Dim Txt_Nb As DecimalTextBox = DirectCast(GrpBox.Panel.Controls("Txt_Nb" & art.RangControleSuffix), DecimalTextBox)
            ' The count is written only when the box's text is disabled, so a box the user can
            ' type in is never overwritten.
            If Txt_Nb IsNot Nothing AndAlso Txt_Nb.TextEnabled = False Then
                Txt_Nb.Value = If(art.NombreElement = 0, 0, art.NombreElement)
            End If

            Dim Txt_Det As KryptonTextBox = DirectCast(GrpBox.Panel.Controls("Txt_Det" & art.RangControleSuffix), KryptonTextBox)
            If Txt_Det IsNot Nothing Then
                ' A zero quantity clears and locks the detail box. Otherwise the box stays
                ' editable until the order is validated.
                If art.NombreElement = 0 Then
                    Txt_Det.Text = String.Empty
                    Txt_Det.Enabled = False
                    Txt_Det.TabStop = False
                Else
                    Txt_Det.Enabled = Not _Commande.CommandeValidee
                    Txt_Det.TabStop = Not _Commande.CommandeValidee
                End If
                ' Runs the observation validation handler directly, so the new text and enabled
                ' state go through the same processing as a user edit.
                ObservationsValidated(Txt_Det, EventArgs.Empty)
            End If

            GrpBox.ResumeLayout()
        End If
    End Sub

    Private Sub MajToutTarifs()
        ' Without an order or a service there is no automatic rate to apply, so nothing is
        ' recomputed.
        If (Me._Commande Is Nothing) OrElse (Me._Commande.Prestation Is Nothing) Then Exit Sub

        hgr_Articles.SuspendLayout()

        For Each art In Me._Commande.Articles
            ' Remisable articles on a type "P" order get the service's automatic rate plus the
            ' order's rate, and all others get the order's rate alone. For example, 0.03 + 0.02
            ' gives 0.05, against 0.02 otherwise.
            art.TauxRemise = If(art.TarifArticleRemisable And (_Commande.TypeFacture = "P"),
                                (_Commande.Prestation.TauxRemisePrelAuto + _Commande.TauxRemise),
                                _Commande.TauxRemise)
            MajAfficheArticle(art)
        Next

        ' Group subtotals need the template's groups, so they are skipped when no template is
        ' loaded.
        If _Bon IsNot Nothing Then
            For Each gr In _Bon.Groupes.Values
                MajAfficheSousTotalGroupe(gr)
            Next
        End If

        ' ResumeLayout(True) performs the layout pass that was deferred during all the row
        ' updates.
        hgr_Articles.ResumeLayout(True)
    End Sub

    Private Sub MajAffiche()

        If _Commande Is Nothing Then Exit Sub

        Dim fact = _Commande.Facture
        Dim IsCdeValidee = _Commande.CommandeValidee
        Dim NewID As String
        ' In creation mode the year can be chosen only when no initial year was given. The date
        ' and the third party stay editable, and "validate and new" needs an unvalidated order and
        ' a writable form.
        If (_Mode = ModeMajObjet.CreateWithNew) Then
            NewID = "ID : N/A"
            ctlAnnee.ListeEnabled = (_InitAnnee Is Nothing)
            lblDateValeur.DateEnabled = True
            SelectTiers.NumTiersEnabled = True
            Btn_ValiderNew.Enabled = (Not IsCdeValidee And Not LectureSeule)
            btnVoirFacture.Visible = False
        Else
            NewID = If(_Commande Is Nothing, "ID : #ERROR#", "ID : {0}".ToFormatInvariant(_Commande.IdCommande))
            ctlAnnee.ListeEnabled = False
            lblDateValeur.DateEnabled = False
            SelectTiers.NumTiersEnabled = False
            Btn_ValiderNew.Enabled = False
            btnVoirFacture.Visible = True
        End If
        hgr_ParamGeneraux.ValuesPrimary.Description = NewID

        ' A Nothing print date means the document was never printed, which decides between the
        ' print and reprint captions.
        Btn_ImprimerRecu.Text = If(_Commande.DateEditionRecu = Nothing, "Imprimer reçu", "Réimprimer reçu")
        Btn_ImprimerCdeFabricant.Text = If(_Commande.DateEditionBonFabricant = Nothing, "Imprimer le bon de commande fabricant", "Réimprimer le bon de commande fabricant")

        ' The holder selector is shown only for a third party of type Detenteur.
        ctlDetenteur.Visible = (_Commande.NumeroTiers IsNot Nothing) AndAlso (_Commande.NumeroTiers.TypeTiers = Lordaren.Core.Entities.TypeTiersEnum.Detenteur)
        ctlDetenteur.ListeEnabled = Not IsCdeValidee
        ctlPeriode.ListeEnabled = Not IsCdeValidee
        txtSecteurCL.TextEnabled = Not IsCdeValidee
        Txt_Commentaire.Enabled = Not IsCdeValidee
        Lbl_AvertNonModifiable.Visible = IsCdeValidee
        btn_Reinitialiser.Enabled = ButtonEnabled.True
        cmbTypeFacture.ListeEnabled = Not IsCdeValidee
        txtNumRemiseExceptionnelle.TextEnabled = Not IsCdeValidee
        cmbTypePaiement.ListeEnabled = Not IsCdeValidee
        txtDetailPaiement.TextEnabled = Not IsCdeValidee
        Btn_Valider.Visible = True
        Btn_Valider.Enabled = Not LectureSeule
        Btn_ValiderNew.Visible = Not IsCdeValidee
        ' Cancellation needs an invoice, plus either no payments without reductions or a payment
        ' incident.
        Ck_Annule.Enabled = (fact IsNot Nothing) AndAlso (Not fact.HasPaiementsWithoutDiminutions Or fact.HasIncidentPaiement)
        txtDtAnnulation.Visible = _Commande.FactureAnnule
        txtUserAnnulation.Visible = _Commande.FactureAnnule
        txtMotifAnnulation.Visible = _Commande.FactureAnnule

        If _Bon Is Nothing Then
            hgr_CommandeFabricant.Visible = False
            txtSecteurCL.Visible = False
            ctlPeriode.TypePeriode = TypePeriodeFacturation.Aucune
            ctlPeriode.Visible = False
            LblDateRealisationPrestation.Visible = False
            txtNumRemiseExceptionnelle.Visible = False
        Else
            ' The period binding is added once, because binding the same property again on later
            ' refreshes would throw.
            If (ctlPeriode.DataBindings.Count = 0) Then ctlPeriode.DataBindings.Add(New Binding(NameOf(ctlPeriode.Periode), dBindCommande, NameOf(Commande.MoisCL), True))
            ctlPeriode.Visible = (_Bon.TypePeriode <> TypePeriodeFacturation.Aucune)
            ctlPeriode.TypePeriode = _Bon.TypePeriode
            ctlPeriode.Periode = _Commande.MoisCL
            ' The manufacturer panel needs both the template option and a non-empty manufacturer
            ' code.
            hgr_CommandeFabricant.Visible = (_Bon.AvecFabricant) And (Not String.IsNullOrEmpty(_Commande.CodeFabricant))
            txtSecteurCL.Visible = _Bon.AvecSecteurCL
            LblDateRealisationPrestation.Visible = _Bon.AvecDateRealisation
            txtNumRemiseExceptionnelle.Visible = _Bon.AvecRemiseExceptionnelle
            ' The template's identifier is shown in the status bar only in test mode.
            If (GallaTor.Config.ApplicationContext.ModeTest) Then MyBase.StatusSetInfo(FormIcons.Information, "Bon ID : {0}", _Bon.OrganismeUniqueId)
        End If

        txtNumLotCommande.Visible = Not String.IsNullOrEmpty(_Commande.LibelleNumLotCommandes)

        ' Done last so that visibility driven by invoice type takes precedence over the settings
        ' made above.
        MajAfficheTypeFacture()

    End Sub

    Private Sub ChargeBonDeCommande()

        If _Commande Is Nothing OrElse _Commande.Annee Is Nothing OrElse _Commande.Prestation Is Nothing Then Exit Sub
        ' _Bon is cleared first, so an early exit when the catalogue returns Nothing leaves no
        ' template loaded.
        _Bon = Nothing
        Dim bons = CatalogueBonCommande.NewInstance().GetBons(_Commande.Prestation)

        If bons Is Nothing Then
            Exit Sub
        End If

        ' The initial template is kept only if the catalogue lists a template with the same
        ' OrganismeUniqueId. Otherwise _Bon stays Nothing.
        If (_InitBon IsNot Nothing) Then
            For Each abon In bons
                If abon.OrganismeUniqueId = _InitBon.OrganismeUniqueId Then
                    _Bon = _InitBon
                End If
            Next
        Else
            ' Pending edits are committed before the order's template is read.
            _Commande.EndEdit()
            _Bon = _Commande.ModeleBonCommande
            GiveCommandeInitiale()
        End If


    End Sub

#End Region

End Class
End Namespace
