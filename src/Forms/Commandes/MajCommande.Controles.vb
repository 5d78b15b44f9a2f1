' Builds and refreshes the dynamic article-entry area of the order form from the current voucher
' (_Bon), and handles the form's control and model events. BuildControls clears the article panel
' and creates one group box per voucher group, with one row per article (quantity box, label, unit
' price, equals sign, line total), an optional observations row and optional group totals, then
' hands over to ReconnectControls. ReconnectControls fills those controls from _Commande, adding
' an order line for each voucher article the order lacks, and calls BuildControls instead when the
' panel's tag shows the controls belong to another voucher. Controls are found again by names made
' of a prefix plus RangControleSuffix or the group rank, so the names built in both methods must
' stay identical. Handlers are detached while values are pushed into controls, so filling the form
' does not fire the change logic.
Imports System.ComponentModel
Imports GallaTor.Extensions
Imports Lordaren.Facturation.Objets.ModeleCommande
Imports Lordaren.Winforms.KryptonToolkit.Controls

Namespace Forms.Commandes
Partial Public NotInheritable Class MajCommande
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm
    Implements Forms.CompteTiers.IMajCommandeForm

#Region " Propriétés "

#End Region

#Region " Routines d'affichage Contrôles "

#Region " Constantes de dimensions de colonne pour les libellés de quantité "

#End Region

   ''' <summary>
   ''' Lays out every control for the current voucher from scratch. Positions are computed by hand
   ''' from running offsets, so the height formula of a group box must match the number of rows
   ''' actually added to it.
   ''' </summary>
   Private Sub BuildControls()

      ' Every exit path of this method calls ResumeLayout(True), both the early exit and the
      ' normal end, so SuspendLayout stays balanced.
      SuspendLayout()

      LoadCombos()

      ' Removes the group boxes of any earlier build so that a rebuild does not stack new boxes
      ' over old ones.
      hgr_Articles.Panel.Controls.Clear()

      If _Bon Is Nothing Then

         ' Aucun bon trouvé pour cette prestation...
         Lbl_PasDeBC.Visible = True
         Tbl_Total.Visible = False
         hgr_Articles.Visible = False
         ' An empty tag makes ReconnectControls treat the panel as unbuilt and rebuild it on its
         ' next call.
         hgr_Articles.Tag = String.Empty

         ' Resets the date picker to a wide range so it no longer carries the bounds of a previous
         ' voucher.
         lblDateValeur.MinDate = New Date(1900, 1, 1)
         lblDateValeur.MaxDate = New Date(2999, 12, 31)

         If _Commande.DateValeur > GallaTor.TimeDateHelpers.DateOnlyHelper.Now Then
            _Commande.DateValeur = GallaTor.TimeDateHelpers.DateOnlyHelper.Now
         End If

         ' Taken together, the two checks set DateValeur to today whenever it differs from today.
         ' A date earlier than today fails the first test and is caught by this one.
         If _Commande.DateValeur < GallaTor.TimeDateHelpers.DateOnlyHelper.Now Then
            _Commande.DateValeur = GallaTor.TimeDateHelpers.DateOnlyHelper.Now
         End If

         ResumeLayout(True)

         Exit Sub

      End If

      Tbl_Total.Visible = True
      hgr_Articles.Visible = True
      hgr_Articles.ValuesPrimary.Heading = _Bon.Titre

      ' The organism id stored in the tag is the marker ReconnectControls compares with
      ' _Bon.OrganismeUniqueId to decide whether these controls still match the voucher.
      hgr_Articles.Tag = _Bon.OrganismeUniqueId

      ' wTop is the running vertical offset of group boxes inside the panel. Each box is placed 4
      ' px below the previous one.
      Dim wTop As Int32 = 0
      Dim wTopLigne As Int32

      For Each wGroupeArticle As BonGroupeArticle In _Bon.Groupes.Values

         ' Height is a 20 px caption, plus 24 px per article, plus 24 px per article with a detail
         ' row, plus a 4 px margin, plus one 24 px totals row when either total flag is set.
         ' Example: 3 articles, 1 with detail and totals shown give 20+72+24+4+24 = 144.
         Dim wGrpBox As New GallaTor.Winforms.KryptonToolkit.Controls.GroupBoxPanel With
            {
               .Name = "GrpBox_" & wGroupeArticle.Rang.ToNumberInvariantString(),
               .Top = wTop,
               .Left = 5,
               .Width = hgr_Articles.Panel.Width - 10,
               .Height = If(wGroupeArticle.AvecTotalPrix Or wGroupeArticle.AvecTotalArticles,
                  20 +
                  (wGroupeArticle.Articles.Count * 24) +
                  (wGroupeArticle.NombreArticlesAvecDetail * 24) +
               4 + 24, 20 +
                  (wGroupeArticle.Articles.Count * 24) +
                  (wGroupeArticle.NombreArticlesAvecDetail * 24) +
               4),
               .Text = wGroupeArticle.Titre,
               .BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.ControlBackColor,
               .CaptionStyle = Krypton.Toolkit.LabelStyle.GroupBoxCaption
            }

         wTop += wGrpBox.Height + 4

         ' Row offsets are relative to each group box's own panel, so they restart for every
         ' group.
         wTopLigne = 2

         For Each wArticle As BonArticle In wGroupeArticle.Articles.Values

            ' The quantity box starts disabled and out of the tab order. ReconnectControls enables
            ' it once it knows whether the article has a tariff and is editable.
            Dim wQteArticle As New GallaTor.Winforms.KryptonToolkit.Controls.DecimalTextBox() With
               {
                  .Name = "Txt_Nb" & wArticle.RangControleSuffix,
                  .Width = _L_TxtNb,
                  .Height = 20,
                  .Top = wTopLigne,
                  .Left = 6,
                  .TextAlign = HorizontalAlignment.Center,
                  .ShowZero = False,
                  .TextEnabled = False,
                  .TabStop = False,
                  .Tag = String.Empty,
                  .MaxLength = 6
               }

            Dim wLblArticleLibelle As New Krypton.Toolkit.KryptonLabel() With
               {
                  .Name = "Lbl_Article" & wArticle.RangControleSuffix,
                  .AutoSize = False,
                  .Height = 20,
                  .Padding = New Padding(3, 0, 0, 0),
                  .Top = wTopLigne,
                  .Left = 52
               }

            With wLblArticleLibelle.StateCommon.ShortText

               .TextH = Krypton.Toolkit.PaletteRelativeAlign.Near
               .TextV = Krypton.Toolkit.PaletteRelativeAlign.Center
               .Trim = Krypton.Toolkit.PaletteTextTrim.EllipsisCharacter

            End With

            With wLblArticleLibelle
               .Anchor = AnchorStyles.Left Or AnchorStyles.Right
               ' The label takes whatever width is left after the margins and the fixed quantity,
               ' unit price, equals and total columns. The three right-hand labels are then placed
               ' one after another at 52 plus the widths to their left.
               .Width = wGrpBox.Width - 10 - 6 - _L_TxtNb - _L_LblPU - _L_LblEgal - _L_LblTot
               ' Placeholder texts on these labels are replaced by ReconnectControls with the real
               ' label and amounts.
               .Text = "#Libellé article#"
            End With

            Dim wLblPUArticle As New Krypton.Toolkit.KryptonLabel() With
               {
                  .Name = "Lbl_PrxUnit" & wArticle.RangControleSuffix,
                  .AutoSize = False,
                  .Width = _L_LblPU,
                  .Height = 20,
                  .Top = wTopLigne,
                  .Padding = New Padding(0, 0, 0, 0),
                  .Anchor = AnchorStyles.Right,
                  .Left = 52 + wLblArticleLibelle.Width
               }

            With wLblPUArticle.StateCommon.ShortText

               .TextH = Krypton.Toolkit.PaletteRelativeAlign.Far
               .TextV = Krypton.Toolkit.PaletteRelativeAlign.Center

            End With

            With wLblPUArticle
               .Text = "x 0,00 € HT"
               .Visible = True
            End With

            Dim wLblEgalArticle As New Krypton.Toolkit.KryptonLabel() With
               {
                  .Name = "Lbl_Egal" & wArticle.RangControleSuffix,
                  .AutoSize = False,
                  .Width = _L_LblEgal,
                  .Height = 20,
                  .Padding = New Padding(0, 0, 0, 0),
                  .Top = wTopLigne,
                  .Anchor = AnchorStyles.Right,
                  .Left = 52 + wLblArticleLibelle.Width + _L_LblPU
               }

            With wLblEgalArticle.StateCommon.ShortText

               .TextH = Krypton.Toolkit.PaletteRelativeAlign.Center
               .TextV = Krypton.Toolkit.PaletteRelativeAlign.Center

            End With

            With wLblEgalArticle
               .Text = "="
               .Visible = True
            End With

            Dim wLblTotalArticle As New Krypton.Toolkit.KryptonLabel() With
               {
                  .Name = "Lbl_Total" & wArticle.RangControleSuffix,
                  .AutoSize = False,
                  .Width = _L_LblTot,
                  .Padding = New Padding(0, 0, 0, 0),
                  .Height = 20,
                  .Top = wTopLigne,
                  .Anchor = AnchorStyles.Right,
                  .Left = 52 + wLblArticleLibelle.Width + _L_LblPU + _L_LblEgal
               }

            With wLblTotalArticle.StateCommon.ShortText

               .TextH = Krypton.Toolkit.PaletteRelativeAlign.Far
               .TextV = Krypton.Toolkit.PaletteRelativeAlign.Center

            End With

            With wLblTotalArticle
               .Text = "0,00 € HT"
               .Visible = True
            End With

            With wGrpBox.Panel.Controls
               .Add(wLblPUArticle)
               .Add(wLblEgalArticle)
               .Add(wLblTotalArticle)
               .Add(wQteArticle)
               .Add(wLblArticleLibelle)
            End With

            ' Attached here once. ReconnectControls removes and re-adds this handler around each
            ' value it assigns.
            AddHandler wQteArticle.ValueChanged, AddressOf NombreElementValueChanged

            ' BLoc de observations
            Dim wTxtDetail As New Krypton.Toolkit.KryptonTextBox()
            Dim wLblDetail As New Krypton.Toolkit.KryptonLabel

            ' The detail label and text box are created for every article but added to the panel
            ' only when the article has a detail row.
            If wArticle.AvecDetail Then

               ' The observations row takes its own 24 px line, which is what the
               ' NombreArticlesAvecDetail * 24 term of the group height pays for.
               wTopLigne += 24

               ' Le texte pour la valeur du détail

               wLblDetail.Name = "Lbl_Det" & wArticle.RangControleSuffix
               wLblDetail.AutoSize = False
               wLblDetail.Width = _L_LblDet
               wLblDetail.Height = 20
               wLblDetail.Padding = New Padding(0, 0, 0, 0)
               wLblDetail.Top = wTopLigne
               wLblDetail.Left = 6

               With wLblDetail.StateCommon.ShortText

                  .TextH = Krypton.Toolkit.PaletteRelativeAlign.Near
                  .TextV = Krypton.Toolkit.PaletteRelativeAlign.Center

               End With

               With wLblDetail
                  .Text = "Observations"
               End With

               ' Le champ texte en lui-même
               wTxtDetail.Name = "Txt_Det" & wArticle.RangControleSuffix
               wTxtDetail.Width = wGrpBox.Width - 10 - 6 - _L_LblDet
               wTxtDetail.Height = 20
               wTxtDetail.Top = wTopLigne
               wTxtDetail.Left = 86
               wTxtDetail.TextAlign = HorizontalAlignment.Left
               wTxtDetail.Anchor = AnchorStyles.Left Or AnchorStyles.Right
               ' Stays disabled until ReconnectControls enables it, which it does only for
               ' editable articles with a non-zero quantity.
               wTxtDetail.Enabled = False
               wTxtDetail.TabStop = False
               wTxtDetail.Tag = String.Empty
               wTxtDetail.MaxLength = 255

               With wGrpBox.Panel.Controls
                  .Add(wLblDetail)
                  .Add(wTxtDetail)
               End With

               ' TextChanged fires on every keystroke, so ObservationsValidated runs for each
               ' character typed.
               AddHandler wTxtDetail.TextChanged, AddressOf ObservationsValidated

            End If

            ' Advances to the next article row, whether or not a detail row was inserted.
            wTopLigne += 24

         Next

         ' The totals row sits at wTopLigne after the last article, in the extra 24 px added to
         ' the group height.
         If wGroupeArticle.AvecTotalArticles Then

            Dim wTxtTotalQte As New GallaTor.Winforms.KryptonToolkit.Controls.DecimalTextBox()

            wTxtTotalQte.Name = "Txt_GrpTotalArt_" & wGroupeArticle.Rang.ToNumberInvariantString
            wTxtTotalQte.AutoSize = False
            wTxtTotalQte.Width = _L_TxtNb
            wTxtTotalQte.Height = 20
            wTxtTotalQte.Top = wTopLigne
            wTxtTotalQte.Left = 6
            wTxtTotalQte.TextAlign = HorizontalAlignment.Center
            wTxtTotalQte.TextEnabled = False

            wGrpBox.Panel.Controls.Add(wTxtTotalQte)

         End If

         If wGroupeArticle.AvecTotalPrix Then

            Dim wLblPrixTotal As New Krypton.Toolkit.KryptonLabel

            wLblPrixTotal.Name = "Lbl_GrpTotal_" & wGroupeArticle.Rang.ToNumberInvariantString
            wLblPrixTotal.AutoSize = False
            wLblPrixTotal.Width = _L_LblTot
            wLblPrixTotal.Height = 20
            wLblPrixTotal.Top = wTopLigne
            wLblPrixTotal.Left = wGrpBox.Width - 10 - _L_LblTot
            wLblPrixTotal.Anchor = AnchorStyles.Right

            With wLblPrixTotal.StateCommon.ShortText

               .TextH = Krypton.Toolkit.PaletteRelativeAlign.Far
               .TextV = Krypton.Toolkit.PaletteRelativeAlign.Center

            End With

            With wLblPrixTotal
               .Text = "0,00 € HT"
            End With

            wGrpBox.Panel.Controls.Add(wLblPrixTotal)

         End If

         hgr_Articles.Panel.Controls.Add(wGrpBox)

      Next

      ' The tag now holds the voucher's organism id, so ReconnectControls goes on to fill the
      ' controls.
      ReconnectControls()

      hgr_Articles.Panel.Visible = True

      ResumeLayout(True)

      ' Pending messages are processed before anchoring, so the group boxes take their anchors
      ' only after layout has run. From then on they stretch horizontally with the panel.
      Application.DoEvents()

      For Each wGroupeBox As GallaTor.Winforms.KryptonToolkit.Controls.GroupBoxPanel In hgr_Articles.Panel.Controls.OfType(Of GallaTor.Winforms.KryptonToolkit.Controls.GroupBoxPanel)

         wGroupeBox.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right

      Next

   End Sub

   Private Sub ReconnectControls()

      ' Rebuilds when there is no voucher, when the panel has never been built, or when it was
      ' built for another organism. With no voucher, BuildControls takes its no-voucher path.
      If _Bon Is Nothing OrElse String.IsNullOrEmpty(hgr_Articles.Tag.ToString) OrElse hgr_Articles.Tag.ToString <> _Bon.OrganismeUniqueId Then

         BuildControls()

         Exit Sub

      End If

      ' Vérification dates:

      lblDateValeur.MinDate = New Date(1900, 1, 1)
      lblDateValeur.MaxDate = New Date(2999, 12, 31)

      ' The picker is widened first, then the order date is clamped into the voucher's range, then
      ' the picker is narrowed. A date after MaxDate becomes MaxDate, and one before MinDate
      ' becomes MinDate, so the picker never holds an out-of-range value.
      If _Commande.DateValeur > _Bon.MaxDate Then
         _Commande.DateValeur = _Bon.MaxDate
      End If

      If _Commande.DateValeur < _Bon.MinDate Then
         _Commande.DateValeur = _Bon.MinDate
      End If

      lblDateValeur.MinDate = _Bon.MinDate.ToDateTime
      lblDateValeur.MaxDate = _Bon.MaxDate.ToDateTime


      ' Verification article par article
      For Each wGroupeArticle In _Bon.Groupes.Values

         ' Fetches the group box by the same name BuildControls gave it.
         Dim wTrouveGroupe As GallaTor.Winforms.KryptonToolkit.Controls.GroupBoxPanel = CType(hgr_Articles.Panel.Controls("GrpBox_" & wGroupeArticle.Rang.ToNumberInvariantString), GallaTor.Winforms.KryptonToolkit.Controls.GroupBoxPanel)

         For Each wArticleBon In wGroupeArticle.Articles.Values

            ' Candidate order line whose tariff is loaded for the order date, organism, category
            ' and reference. CodeCommande is -1 while the order is unsaved (IdCommande = 0).
            Dim wArticleCmd As New Facturation.Objets.CdeArticle With
              {
                 .RangGroupe = wGroupeArticle.Rang,
                 .RangArticle = wArticleBon.Rang,
                 .TarifArticle = Facturation.Objets.TarifArticle.Load(_Commande.DateValeur, _Commande.CodeOrganisme, wArticleBon.CodeCategorieArticle, wArticleBon.CodeReferenceArticle),
                 .CodeCommande = If(_Commande.IdCommande = 0, -1, _Commande.IdCommande)
              }

            ' -1 is the marker for "no existing order line matched this voucher article".
            Dim wNombre As Decimal = -1

            For Each wArticIntouchable In _Commande.Articles

               ' Lines are matched by tariff code. The existing line takes the voucher's group and
               ' article ranks and replaces the candidate, so its quantity and observations
               ' survive.
               If wArticIntouchable.CodeTarifArticle = wArticleCmd.CodeTarifArticle Then

                  wArticIntouchable.RangArticle = wArticleCmd.RangArticle
                  wArticIntouchable.RangGroupe = wArticleCmd.RangGroupe

                  wNombre = wArticIntouchable.NombreElement

                  wArticleCmd = wArticIntouchable

                  Exit For

               End If

            Next

            If wNombre = -1 Then

               ' The new line is added between the lock and unlock calls, using the returned id,
               ' so the order's list-changed notification is held back during this add.
               Dim wListEventLockedId As Guid = _Commande.Articles.LockListChangedEvent()

               _Commande.Articles.Add(wArticleCmd)

               _Commande.Articles.UnlockListChangedEvent(wListEventLockedId)

            End If

            ' Quantité article:
            Dim wTxtArticle As GallaTor.Winforms.KryptonToolkit.Controls.DecimalTextBox = CType(wTrouveGroupe.Panel.Controls("Txt_Nb" & wArticleCmd.RangControleSuffix), GallaTor.Winforms.KryptonToolkit.Controls.DecimalTextBox)

            ' Setting Value below would otherwise run NombreElementValueChanged as if the user had
            ' typed. The handler is re-attached once the box is filled.
            RemoveHandler wTxtArticle.ValueChanged, AddressOf NombreElementValueChanged

            With wTxtArticle

               .Tag = wArticleCmd.ObjectId
               .Value = wArticleCmd.NombreElement

               ' Without a tariff the quantity can never be typed. Otherwise it is editable only
               ' when the article is not read-only and the order is not validated. TabStop ignores
               ' validation.
               If wArticleCmd.TarifArticle Is Nothing Then
                  .TextEnabled = False
                  .TabStop = False
               Else
                  .TextEnabled = Not wArticleBon.ReadOnly And Not _Commande.CommandeValidee
                  .TabStop = Not wArticleBon.ReadOnly
               End If

               .Refresh()

            End With

            AddHandler wTxtArticle.ValueChanged, AddressOf NombreElementValueChanged

            ' Libellé article:
            Dim wLblArticleLibelle As Krypton.Toolkit.KryptonLabel = CType(wTrouveGroupe.Panel.Controls("Lbl_Article" & wArticleCmd.RangControleSuffix), Krypton.Toolkit.KryptonLabel)

            With wLblArticleLibelle

               ' With an unknown tariff, the label widens over the hidden price columns and shows
               ' the missing reference and category in red.
               If wArticleCmd.TarifArticle Is Nothing Then

                  .Width = wTrouveGroupe.Width - 10 - 6 - _L_TxtNb
                  .Text = "# ERREUR # - Ref. <" & wArticleBon.CodeReferenceArticle & "> inconnue pour la catégorie <" & wArticleBon.CodeCategorieArticle & ">."
                  .ForeColor = Color.Red

               Else

                  .Width = wTrouveGroupe.Width - 10 - 6 - _L_TxtNb - _L_LblPU - _L_LblEgal - _L_LblTot

                  .Text = wArticleCmd.TarifArticleLibelle

               End If

            End With

            ' Prix unitaire (saisi ou facturé):
            Dim wLblPrixUnitaire As Krypton.Toolkit.KryptonLabel = CType(wTrouveGroupe.Panel.Controls("Lbl_PrxUnit" & wArticleCmd.RangControleSuffix), Krypton.Toolkit.KryptonLabel)

            With wLblPrixUnitaire

               .Visible = wArticleCmd.TarifArticle IsNot Nothing
               ' The unit price uses three decimals when a discount rate is set and two otherwise.
               ' The currency format follows the current culture.
               .Text = If(
                  wArticleCmd.TauxRemise = 0,
                  "x {0:C2} HT".ToFormat(wArticleCmd.MontantUnitTotalHT),
                  "x {0:C3} HT".ToFormat(wArticleCmd.MontantUnitTotalHT))

            End With

            ' Egal unitaire:
            CType(wTrouveGroupe.Panel.Controls("Lbl_Egal" & wArticleCmd.RangControleSuffix), Krypton.Toolkit.KryptonLabel).Visible =
               wArticleCmd.TarifArticle IsNot Nothing

            ' Prix total:
            Dim wLblPrixTotal As Krypton.Toolkit.KryptonLabel = CType(wTrouveGroupe.Panel.Controls("Lbl_Total" & wArticleCmd.RangControleSuffix), Krypton.Toolkit.KryptonLabel)

            With wLblPrixTotal

               .Visible = wArticleCmd.TarifArticle IsNot Nothing
               .Text = "{0:C2} HT".ToFormat(wArticleCmd.Net.HT)

            End With

            If wArticleBon.AvecDetail Then

               ' Observations:
               Dim wTxtObservations As Krypton.Toolkit.KryptonTextBox = CType(wTrouveGroupe.Panel.Controls("Txt_Det" & wArticleCmd.RangControleSuffix), Krypton.Toolkit.KryptonTextBox)

               ' Detached for the same reason as the quantity box, so loading the observation text
               ' does not run ObservationsValidated.
               RemoveHandler wTxtObservations.TextChanged, AddressOf ObservationsValidated

               With wTxtObservations

                  .Tag = wArticleCmd.ObjectId
                  .Text = wArticleCmd.Observations

                  If wArticleCmd.TarifArticle Is Nothing Then
                     .Enabled = False
                     .TabStop = False
                  Else
                     ' Observations also require a non-zero quantity, on top of the conditions
                     ' that apply to the quantity box.
                     .Enabled = Not wArticleBon.ReadOnly And Not _Commande.CommandeValidee And wArticleCmd.NombreElement <> 0
                     .TabStop = Not wArticleBon.ReadOnly
                  End If

               End With

               AddHandler wTxtObservations.TextChanged, AddressOf ObservationsValidated

            End If

         Next ' Boucle sur les articles du groupe

      Next ' Boucle sur les groupes

   End Sub

#End Region

#Region " Evènements des Contôles de la fenêtre "

   ''' <summary>
   ''' Display is updated first, then pending binding edits are committed to _Commande, then totals
   ''' are recalculated and tariffs refreshed. _Commande may be Nothing here, hence the
   ''' null-conditional call.
   ''' </summary>
   Private Sub cmbTypeFacture_ValueChanged(sender As Object, e As EventArgs) Handles cmbTypeFacture.ValueChanged

      MajAfficheTypeFacture()

      dBindCommande.EndEdit()

      _Commande?.RecalculTotaux()

      MajToutTarifs()

   End Sub

   Private Sub lblDateSaisie_Enter(sender As Object, e As EventArgs) Handles lblDateValeur.Enter

      ' Remembers the date on entry so that Validated can skip the reset when the user leaves
      ' without changing it.
      _OldDate = lblDateValeur.Value


   End Sub

   Private Sub lblDateSaisie_Validated(sender As Object, e As EventArgs) Handles lblDateValeur.Validated

      If _Commande Is Nothing OrElse Object.Equals(_OldDate, lblDateValeur.Value) Then

         Exit Sub

      End If

      ' Reset runs only when the date actually changed from the value recorded on Enter.
      Reset(DateOnly.FromDateTime(lblDateValeur.Value), False)

   End Sub

   Private Sub SelectTiers_Events(sender As Object, e As TiersEventArgs) Handles SelectTiers.TiersErased, SelectTiers.TiersLoaded

      ' Ignored while a reset is in progress, so the order's third party is not overwritten
      ' mid-reset.
      If _Commande Is Nothing OrElse _IsProcessing_Reset Then

         Return

      End If

      _Commande.NumeroTiers = SelectTiers.NumeroTiers

      ctlDetenteur.BaseTiers = SelectTiers.Tiers

      ' The active holder for the order date is preselected only when creating an order.
      If _Mode = GallaTor.Objets.Core.ModeMajObjet.CreationSaisie Then

         ctlDetenteur.SelectDetenteurActif(_Commande.DateValeur)

      End If

      ' The holder selector is shown only when the third party is a person.
      ctlDetenteur.Visible = _Commande.NumeroTiers.TypeTiers = Core.Entities.TypeTiersEnum.Personne

   End Sub

   Private Sub ctlDetenteur_DetenteurChanged(sender As Object, e As EventArgs) Handles ctlDetenteur.DetenteurChanged

      If _Commande Is Nothing OrElse _IsProcessing_Reset OrElse _DetenteurChangedRunning Then

         Exit Sub

      End If

      ' Re-entry guard: if the updates below raise DetenteurChanged again, the nested call exits
      ' at once. The guard is cleared at the end.
      _DetenteurChangedRunning = True

      _Commande.NumeroTiers = ctlDetenteur.SelectedTiers?.NumeroTiers

      dBindCommande.EndEdit()

      ' Article-specific updates need a prestation, a voucher and a third party all present on the
      ' order.
      If _Commande.Prestation IsNot Nothing And _Bon IsNot Nothing And _Commande.Tiers IsNot Nothing Then

         _Bon.MajArticleSpecifique(_Commande)

      End If

      If _Bon IsNot Nothing Then

         For Each wGroupe In _Bon.Groupes.Values

            ' Only groups that display a quantity or price total have subtotals to refresh.
            If wGroupe.AvecTotalPrix Or wGroupe.AvecTotalArticles Then

               MajAfficheSousTotalGroupe(wGroupe)

            End If

         Next

      End If

      ' Pushes the updated order values back to every bound control.
      dBindCommande.ResetBindings(False)

      _DetenteurChangedRunning = False

   End Sub

#End Region

#Region " Evènement suite action Modèle "

   Private Sub _GroupeBons_RequireArticleMaj(sender As Object, e As CdeArticleEventArgs) Handles _Bon.RequireArticleMaj

      ' Events without an article carry nothing to redisplay.
      If e.Article Is Nothing Then

         Exit Sub

      End If

      MajAfficheArticle(e.Article)

   End Sub

   Private Sub _GroupeBons_RequireGlobalMaj(sender As Object, e As EventArgs) Handles _Bon.RequireGlobalMaj

      MajAffiche()

   End Sub

   Private Sub CtlAnnee_AnneeChanged(sender As Object, e As EventArgs) Handles ctlAnnee.AnneeChanged

      ' Dropping the voucher means a later ReconnectControls sees no voucher and goes through
      ' BuildControls' no-voucher path, unless Reset assigns a new one.
      _Bon = Nothing

      Reset(Nothing, True)

   End Sub

#End Region

#Region " IMajObjet "

   ''' <summary>
   ''' Numbering starts at 1, so the default value 0 matches no named action.
   ''' </summary>
   Private Enum AfterValidateAction

      CloseForm = 1
      NewCommande = 2
      LoadForModif = 3

   End Enum

#End Region

End Class

End Namespace
