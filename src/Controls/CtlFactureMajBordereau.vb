' Edits a single payment slip (Bordereau) for the organisation and accounting year set through the
' two bindable string properties. Reset, LoadBordereau and the New button place the control in the
' NonRenseigne, Modification or Creation mode. MajCtl then sets every button's and field's
' visibility from that mode and from the slip's validation, title and accounting-transfer flags.
' LoadCombos fills the selection lists, and the contribution type list reloads whenever the
' species or campaign changes. Build, validate, unvalidate, delete and export work through methods
' on the Bordereau and are reported through BordereauUpdated, while the detail and title screens
' are handed to the host through BordereauActionRequested.
Imports GallaTor.Extensions
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports GallaTor.UI.Core
Imports GallaTor.Winforms.KryptonToolkit
Imports Lordaren.Apps.GestIpg
Imports Microsoft.Extensions.DependencyInjection

Namespace Controls
Public NotInheritable Class CtlFactureMajBordereau
    Inherits GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl


#Region " Constructeurs "

    ''' <summary>
    ''' The constructor starts in NonRenseigne mode with no slip, organisation or year. MajCtl is
    ''' not called here, so the controls keep their InitializeComponent state until a property
    ''' setter, Reset or LoadBordereau runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        _Mode = ModeMajObjet.NonRenseigne
    End Sub

#End Region

#Region " Membres "

    ''' <summary>
    ''' Raised after a slip is built, validated, unvalidated, deleted or exported. After building,
    ''' the control reads CurrentBordereau back from the arguments, so a handler can hand back a
    ''' different instance.
    ''' </summary>
    Public Event BordereauUpdated As EventHandler(Of Lordaren.Facturation.Objets.BordereauUpdatedEventArgs)
    ''' <summary>
    ''' Used for screens the control does not host itself: the slip detail (ShowDetail) and the
    ''' title update (ShowDetailTitres).
    ''' </summary>
    Public Event BordereauActionRequested As EventHandler(Of BordereauEventArgs)
    ''' <summary>
    ''' The slip on display. Nothing, or NonRenseigne mode, makes MajCtl show the empty layout.
    ''' </summary>
    Private _Bordereau As Lordaren.Facturation.Objets.Bordereau
    ''' <summary>
    ''' Read by MajCtl. NonRenseigne gives the empty layout, Creation a new unsaved slip with
    ''' editable lists, and Modification a loaded slip whose defining lists are locked.
    ''' </summary>
    Private _Mode As ModeMajObjet
    ''' <summary>
    ''' Set only through CodeAnneeComptable. It bounds the year pickers in Reset, is stamped onto
    ''' new slips, and must be set before the New button does anything.
    ''' </summary>
    Private _AnneeComptable As GallaTor.Objets.References.Annee
    ''' <summary>
    ''' Set only through CodeOrganisme. Without it LoadBordereau returns False, the New button does
    ''' nothing and the payment mode list is cleared.
    ''' </summary>
    Private _Organisme As Lordaren.InterServices.Objets.Organisme

    Private Sub OnBordereauUpdated(ByVal e As Lordaren.Facturation.Objets.BordereauUpdatedEventArgs)
        RaiseEvent BordereauUpdated(Me, e)
    End Sub

    Private Sub OnBordereauActionRequested(ByVal e As BordereauEventArgs)
        RaiseEvent BordereauActionRequested(Me, e)
    End Sub

#End Region

#Region " Attributes "

    ''' <summary>
    ''' The getter returns the year's two-digit notation, or an empty string when no year is set. A
    ''' null or empty value clears the year. Unlike CodeOrganisme, the setter does not refresh the
    ''' display, so Reset must run for the year pickers to use the new range.
    ''' </summary>
    <System.ComponentModel.Bindable(True)> _
    Public Property CodeAnneeComptable() As String
        Get
            Return If(_AnneeComptable IsNot Nothing, _AnneeComptable.Notation2Chiffres, String.Empty)
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                _AnneeComptable = Nothing
            Else
                _AnneeComptable = New GallaTor.Objets.References.Annee(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter looks the organisation up by id and always calls MajCtl, so Btn_NewBord becomes
    ''' enabled only when an organisation is set. An already loaded slip is not cleared.
    ''' </summary>
    <System.ComponentModel.Bindable(True)> _
    Public Property CodeOrganisme() As String
        Get
            Return If(_Organisme IsNot Nothing, _Organisme.IdOrganisme, String.Empty)
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                _Organisme = Nothing
            Else
                _Organisme = Lordaren.InterServices.Objets.Organisme.GetOrganisme(value)
            End If
            MajCtl()
        End Set
    End Property

#End Region

#Region " Public Methodes "

    ''' <summary>
    ''' Returns the control to the empty layout. The campaign picker runs from 2000 to the
    ''' accounting year, capped at the current year, while the accounting-year picker is not capped.
    ''' For example, an accounting year of 2026 with Date.Now.Year at 2025 gives campaigns 2000–2025
    ''' and accounting years 2000–2026. With no accounting year, both pickers are emptied.
    ''' </summary>
    Public Sub Reset()
        ' Setting the binding source to the type rather than to an instance keeps the bound
        ' fields' schema but shows no data.
        dBindBordereau.DataSource = GetType(Lordaren.Facturation.Objets.Bordereau)
        _Bordereau = Nothing
        cmbModePaiement.Clear()
        If _AnneeComptable Is Nothing Then
            ctlCampagne.ClearAnnees()
            ctlAnneeComptable.ClearAnnees()
        Else
            If _AnneeComptable.AnneeNumber > Date.Now.Year Then
                ctlCampagne.FillAnnees(2000, Date.Now.Year)
            Else
                ctlCampagne.FillAnnees(2000, _AnneeComptable.AnneeNumber)
            End If
            ctlAnneeComptable.FillAnnees(2000, _AnneeComptable.AnneeNumber)
        End If
        cmbEspece.SelectFirstItem()
        ' The type list is cleared after the species is selected, so it ends up empty even if that
        ' selection ran LoadTypeCotisation through cmbEspece_ValueChanged.
        cmbTypeCotisation.Clear()
        _Mode = ModeMajObjet.NonRenseigne
        MajCtl()
    End Sub

    ''' <summary>
    ''' A null argument throws. The method returns False and changes nothing when no organisation is
    ''' set or the slip has no TypeCotisation. On success the lists are filled before the slip is
    ''' bound, so the bound values have items to match, and the control switches to Modification
    ''' mode.
    ''' </summary>
    Public Function LoadBordereau(ByVal bord As Lordaren.Facturation.Objets.Bordereau) As Boolean
        ArgumentNullException.ThrowIfNull(bord, NameOf(bord))
        If _Organisme Is Nothing Then
            Return False
        End If
        If bord.TypeCotisation Is Nothing Then
            Return False
        End If
        _Bordereau = bord
        LoadCombos()
        dBindBordereau.DataSource = _Bordereau
        ' MajCtl shows this label only when IdBordereau is positive.
        Lbl_IDBordereau.Text = "ID : {0}".ToFormatInvariant(_Bordereau.IdBordereau)
        _Mode = ModeMajObjet.Modification
        MajCtl()
        Return True
    End Function

    ''' <summary>
    ''' Fills the payment mode, species, sort mode and contribution type lists. When no organisation
    ''' is set, or the lookup returns no payment modes, only the payment mode list is cleared and
    ''' the other lists keep their previous items.
    ''' </summary>
    Private Sub LoadCombos()
        If _Organisme IsNot Nothing Then
            ' The payment mode codes are read from the FATYPA reference table. "D" is added only
            ' when EstGds is False, so such an organisation gets seven codes and the others get
            ' six.
            Dim lst As New List(Of String)(New String() {"C", "E", "V", "M", "A", "L"})
            If Not _Organisme.EstGds Then lst.Add("D")
            Dim strCodes As String() = lst.ToArray()
            ' Chargement des modes de paiements
            Dim SpecList As New GallaTor.UI.Specialized.RefDiversComboItemCollection()
            For Each modPaiement As Lordaren.Facturation.Objets.RefFacturationDivers In Lordaren.Facturation.Objets.RefFacturationDiversCollection.Load("FATYPA", strCodes)
                Call SpecList.Add(modPaiement)
            Next modPaiement
            ' The species, sort and type lists are built only when at least one payment mode came
            ' back.
            If SpecList IsNot Nothing AndAlso SpecList.Count Then
                cmbModePaiement.Initialize(SpecList)

                ' Chargement du dictionnaire d'esp�ces
                Dim dicoEspece As Lordaren.Facturation.Objets.DictionarySpecialized.CotisationEspeceDictionary = Lordaren.Facturation.Objets.DictionarySpecialized.CotisationEspeceDictionary.NewInstance()
                Dim SpecListE As New GallaTor.UI.Specialized.RefDiversComboItemCollection()
                ' Species come from the dictionary's values, wrapped in a RefFacturationDivers
                ' collection before being added to the combo list.
                For Each espece As Lordaren.Facturation.Objets.RefFacturationDivers In Lordaren.Facturation.Objets.RefFacturationDiversCollection.NewInstance(dicoEspece.Values)
                    Call SpecListE.Add(espece)
                Next espece
                cmbEspece.Initialize(SpecListE)


                ' Mode de tri
                Dim dicoMAT As Lordaren.Facturation.Objets.DictionarySpecialized.ModeTriBordereauDictionary = Lordaren.Facturation.Objets.DictionarySpecialized.ModeTriBordereauDictionary.NewInstance()
                Dim listMAT As New GallaTor.UI.Specialized.RefDiversComboItemCollection()
                For Each Mat As Lordaren.Facturation.Objets.RefFacturationDivers In dicoMAT.Values
                    ' Sort modes whose ValRef is "O" are left out, so that mode can never be
                    ' chosen from this control.
                    If Mat.ValRef <> "O" Then
                        listMAT.Add(Mat)
                    End If
                Next Mat
                cmbModeTri.Initialize(listMAT)

                ' Type de cotisation
                LoadTypeCotisation()
            Else
                cmbModePaiement.Clear()
            End If
        Else
            cmbModePaiement.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the contribution types for the selected species and campaign year. A missing
    ''' species, campaign or organisation, or an empty result, clears the list. It is called from
    ''' LoadCombos and from the species and campaign change handlers.
    ''' </summary>
    Private Sub LoadTypeCotisation()
        Dim ModeleEspece As Lordaren.Facturation.Objets.RefFacturationDivers
        ModeleEspece = CType(cmbEspece.SelectedModel, Lordaren.Facturation.Objets.RefFacturationDivers)
        If ModeleEspece Is Nothing Or ctlCampagne.Annee Is Nothing Or _Organisme Is Nothing Then
            cmbTypeCotisation.Clear()
            Exit Sub
        End If
        ' Mapping de code AM pour les CA inter CsA apr�s le 01/01/2016
        Dim CollCotisation As Lordaren.Facturation.Objets.TypeCotisationCollection
        ' For EstAtm organisations, the organisation goes in the third argument. Otherwise Nothing
        ' goes there and the organisation, possibly substituted below, goes in the fourth.
        If _Organisme.EstAtm Then
            CollCotisation = Lordaren.Facturation.Objets.TypeCotisationCollection.Load(ModeleEspece.ValRef, ctlCampagne.Annee.ToOldAnnee(), _Organisme)
        Else
            Dim OrganismeForCotisation As Lordaren.InterServices.Objets.Organisme = _Organisme
            ' For earlier campaigns, two organisation ids load their types under another
            ' organisation. CAIAE before 2016 uses CARAE, and GDSAL before 2015 uses GDS67. For
            ' example, CAIAE with campaign 2015 loads CARAE's types, and with campaign 2016 it
            ' loads its own.
            If _Organisme.IdOrganisme = "CAIAE" And ctlCampagne.Annee < 2016 Then OrganismeForCotisation = Lordaren.InterServices.Objets.Organisme.GetOrganisme("CARAE")
            If _Organisme.IdOrganisme = "GDSAL" And ctlCampagne.Annee < 2015 Then OrganismeForCotisation = Lordaren.InterServices.Objets.Organisme.GetOrganisme("GDS67")
            CollCotisation = Lordaren.Facturation.Objets.TypeCotisationCollection.Load(ModeleEspece.ValRef, ctlCampagne.Annee.ToOldAnnee(), Nothing, OrganismeForCotisation)
        End If
        If CollCotisation Is Nothing OrElse CollCotisation.Count = 0 Then
            cmbTypeCotisation.Clear()
            Exit Sub
        End If
        ' Each entry is keyed by IdTypeCotisation and shows its Libelle. The TypeCotisation object
        ' is kept as the model so that Btn_NewBord_Click can read it back through SelectedModel.
        Dim SpecListCot As New GallaTor.UI.Specialized.IntegerComboItemCollection()
        For Each TypeCotisation As Lordaren.Facturation.Objets.TypeCotisation In CollCotisation
            Call SpecListCot.Add(TypeCotisation.IdTypeCotisation, TypeCotisation.Libelle, TypeCotisation)
        Next TypeCotisation
        cmbTypeCotisation.Initialize(SpecListCot)
        ' The first type is preselected, so a new slip gets a type whenever the list is not empty.
        cmbTypeCotisation.SelectFirstItem()
    End Sub

    ''' <summary>
    ''' Sets every button and field from _Mode and the slip's flags. It has to run after any change
    ''' to _Bordereau, _Mode, _Organisme or the slip's validation or transfer state.
    ''' </summary>
    Private Sub MajCtl()
        If _Bordereau Is Nothing Or _Mode = ModeMajObjet.NonRenseigne Then
            ' Affichage vide
            Btn_NewBord.Enabled = (_Organisme IsNot Nothing)
            Btn_ValiderBord.Visible = False
            Btn_OterValidationBord.Visible = False
            Btn_SupprimerBord.Visible = False
            Btn_EffacerBord.Visible = False
            Btn_ConstituerBord.Visible = False
            Btn_Imprimer.Visible = False
            Btn_ExporterMuse.Visible = False
            Btn_MajTitres.Visible = False
            Btn_ViewDetail.Visible = False

            cmbModePaiement.Visible = False
            ctlCampagne.Visible = False
            cmbEspece.Visible = False
            cmbTypeCotisation.Visible = False
            cmbModeTri.Visible = False
            ctlAnneeComptable.Visible = False
            txtNumOrdre.Visible = False
            txtDtEmission.Visible = False
            txtNbPaiements.Visible = False
            txtDtValidation.Visible = False
            txtSommeTotale.Visible = False
            Lbl_IDBordereau.Visible = False
            txtNbMaxPaiements.Visible = False

            txtDtTransFichierCompta.Visible = False
            txtUserTransFichierCompta.Visible = False
        Else
            ' Renseignement du bordereau
            If _Bordereau.IdBordereau > 0 Then Lbl_IDBordereau.Visible = True
            Btn_EffacerBord.Visible = True
            cmbModePaiement.Visible = True
            ctlCampagne.Visible = True
            cmbEspece.Visible = True
            cmbTypeCotisation.Visible = True
            cmbModeTri.Visible = True
            Btn_EffacerBord.Enabled = True
            Btn_NewBord.Enabled = False
            ctlAnneeComptable.Visible = True
            txtNumOrdre.Visible = True
            txtDtEmission.Visible = True
            txtDtEmission.Visible = True
            ' In Creation mode, all defining lists are editable. The only action is building the
            ' slip, and the maximum payment count field is shown instead of the totals.
            If _Mode = ModeMajObjet.Creation Then
                cmbModePaiement.ListeEnabled = True
                ctlCampagne.ListeEnabled = True
                cmbEspece.ListeEnabled = True
                cmbTypeCotisation.ListeEnabled = True
                cmbModeTri.ListeEnabled = True
                Btn_ConstituerBord.Visible = True
                Btn_ValiderBord.Visible = False
                Btn_OterValidationBord.Visible = False
                Btn_SupprimerBord.Visible = False
                Btn_Imprimer.Visible = False
                Btn_ExporterMuse.Visible = False
                Btn_MajTitres.Visible = False
                Btn_ViewDetail.Visible = False

                txtNbPaiements.Visible = False
                txtDtValidation.Visible = False
                txtSommeTotale.Visible = False
                txtNbMaxPaiements.Visible = True

                txtDtTransFichierCompta.Visible = False
                txtUserTransFichierCompta.Visible = False
            Else
                ' A validated slip can be unvalidated but not revalidated or deleted. Unvalidating
                ' and exporting are disabled once the slip has titles. For example, a validated
                ' slip with titles shows OterValidation disabled and hides Supprimer.
                Btn_ValiderBord.Visible = Not _Bordereau.HasValidation
                Btn_OterValidationBord.Visible = _Bordereau.HasValidation
                Btn_OterValidationBord.Enabled = Not _Bordereau.HasTitres
                Btn_SupprimerBord.Visible = Not _Bordereau.HasValidation
                Btn_Imprimer.Visible = True
                ' Export and title update appear only when the slip must be sent to accounting and
                ' is validated.
                Btn_ExporterMuse.Visible = _Bordereau.MustTransFichierCompta And _Bordereau.HasValidation
                Btn_ExporterMuse.Enabled = Not _Bordereau.HasTitres
                Btn_MajTitres.Visible = _Bordereau.MustTransFichierCompta And _Bordereau.HasValidation
                Btn_ViewDetail.Visible = True

                ' The lists that define an existing slip are locked. The sort mode stays editable
                ' until validation.
                cmbModePaiement.ListeEnabled = False
                ctlCampagne.ListeEnabled = False
                cmbEspece.ListeEnabled = False
                cmbTypeCotisation.ListeEnabled = False
                cmbModeTri.ListeEnabled = Not _Bordereau.HasValidation
                Btn_ConstituerBord.Visible = False
                Btn_Imprimer.Enabled = True

                txtNbPaiements.Visible = True
                txtDtValidation.Visible = _Bordereau.HasValidation
                txtSommeTotale.Visible = True
                txtNbMaxPaiements.Visible = False

                ' The transfer date and user fields appear only once an accounting file has been
                ' sent.
                txtDtTransFichierCompta.Visible = _Bordereau.HasEnvoiFichierCompta
                txtUserTransFichierCompta.Visible = _Bordereau.HasEnvoiFichierCompta
            End If


        End If
    End Sub

    ''' <summary>
    ''' Stamps the transfer date and the current user's name on the slip and saves it straight away.
    ''' It needs a loaded slip and a GestIpgRuntimeSettings in Services, since GetRequiredService
    ''' throws when the service is not registered.
    ''' </summary>
    Private Sub SaveTransFichierCompta(dtTrans As Date)
        Dim GIRuntimeSetting = Me.Services.GetRequiredService(Of GestIpgRuntimeSettings)
        With _Bordereau
            .DateEnvoiFichierCompta = dtTrans
            .UserEnvoiFichierCompta = GIRuntimeSetting.User.Nom
            .SaveToDatabase()
        End With
    End Sub

#Region "Event Handlers Methodes"

    ''' <summary>
    ''' Starts a new unsaved slip, but only when both an organisation and an accounting year are
    ''' set; otherwise the click does nothing. The lists are reloaded first, so the type preselected
    ''' by LoadTypeCotisation is the one captured below.
    ''' </summary>
    Private Sub Btn_NewBord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_NewBord.Click
        If _Organisme IsNot Nothing Then
            If _AnneeComptable IsNot Nothing Then
                LoadCombos()
                ' Commits any pending edit into the previously bound object before the data source
                ' is replaced.
                dBindBordereau.EndEdit()
                Dim CurrentTypeCotisation As Lordaren.Facturation.Objets.TypeCotisation = TryCast(cmbTypeCotisation.SelectedModel, Lordaren.Facturation.Objets.TypeCotisation)
                ParentCursorSetHourglass()
                ParentStatusSetInfo(Icone:=FormIcons.Sablier, Statut:="Cr�ation d'un nouveau bordereau en cours ...")
                ' The defaults are today's emission date, type "C", sort mode "V" and the selected
                ' contribution type, which is Nothing when the type list is empty.
                _Bordereau = New Lordaren.Facturation.Objets.Bordereau With {
                    .DateEmission = GallaTor.TimeDateHelpers.DateOnlyHelper.Now, .AnneeComptable = _AnneeComptable,
                    .CodeOrganisme = _Organisme.IdOrganisme(),
                    .TypeBordereau = "C",
                    .TypeCotisation = CurrentTypeCotisation,
                    .ModeTri = "V"
                }
                dBindBordereau.DataSource = _Bordereau
                cmbModePaiement.Focus()
                _Mode = ModeMajObjet.Creation
                ' MajCtl runs before the values are set so the lists are already visible and
                ' editable. A maximum of 0 is then treated as no limit when the slip is built.
                MajCtl()
                cmbEspece.SelectFirstItem()
                cmbModePaiement.SelectedValue = "C"
                txtNbMaxPaiements.Value = 0
                ParentResetAllStatusInfo()
                ParentCursorSetDefaut()
            End If
        End If

    End Sub

    Private Sub Btn_EffacerBord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_EffacerBord.Click
        Reset()
    End Sub

    Private Sub Btn_Imprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Imprimer.Click
        If _Bordereau Is Nothing Then
            Reset()
            Exit Sub
        End If
        ' The print dialog is shown modally, centred on the parent form, and disposed when it
        ' closes.
        Using FR As New Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Editions.PrintEtatBordereau(Me.Services)
            FR.Init(_Bordereau, "Facturation - Cotisation - Impression d'un bordereau")
            FR.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.CenterParent, ParentForm)
        End Using
    End Sub

    ''' <summary>
    ''' Commits edits, loads payments up to the maximum, then saves, computes totals, reloads and
    ''' reports Creation. The control then shows the result through LoadBordereau in Modification
    ''' mode. If ChargerPaiements returns False, the control is reset.
    ''' </summary>
    Private Sub Btn_ConstituerBord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ConstituerBord.Click
        If _Bordereau Is Nothing Then
            Reset()
            Exit Sub
        End If
        dBindBordereau.EndEdit()
        ParentCursorSetHourglass()
        ParentStatusSetInfo(Icone:=FormIcons.Disquette, Statut:="Constitution du bordereau {0} en cours ...".ToFormatInvariant(_Bordereau.LibelleNumeroBordereauComplet))

        Dim NbPaiements As Integer
        ' A maximum of zero or less becomes -1, so 0 passes -1 and 25 passes 25. Decimal.ToInt32
        ' truncates toward zero, so 25.7 also gives 25.
        NbPaiements = If(txtNbMaxPaiements.Value <= 0, -1, Decimal.ToInt32(txtNbMaxPaiements.Value))
        If _Bordereau.ChargerPaiements(NbPaiements) Then
            If _Bordereau.SaveToDatabase Then
                _Bordereau.CalculerTotaux()
                _Bordereau.Reload()
                Dim argUpd As New Lordaren.Facturation.Objets.BordereauUpdatedEventArgs(_Bordereau, ActionRealiseSurObjet.Creation)
                OnBordereauUpdated(argUpd)
                ' Picks up the instance a BordereauUpdated handler may have put in the arguments.
                _Bordereau = argUpd.CurrentBordereau
            End If
            _Bordereau.Reload()
            ParentResetAllStatusInfo()
            ParentCursorSetDefaut()
            ' Switches to Modification mode so MajCtl shows the validation, print and detail
            ' actions for the built slip.
            LoadBordereau(_Bordereau)
        Else
            ParentResetAllStatusInfo()
            ParentCursorSetDefaut()
            Reset()
        End If
    End Sub

    Private Sub Btn_OterValidationBord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OterValidationBord.Click
        If _Bordereau Is Nothing Then
            Reset()
            Exit Sub
        End If
        ParentCursorSetHourglass()
        ParentStatusSetInfo(Icone:=FormIcons.Disquette, Statut:="Retrait de validation du bordereau {0} en cours ...".ToFormatInvariant(_Bordereau.LibelleNumeroBordereauComplet))
        ' MajCtl afterwards reads HasValidation again, so the validate and unvalidate buttons
        ' swap.
        _Bordereau.OterValidationBordereau()
        OnBordereauUpdated(New Lordaren.Facturation.Objets.BordereauUpdatedEventArgs(_Bordereau, ActionRealiseSurObjet.Modification))
        ParentResetAllStatusInfo()
        ParentCursorSetDefaut()
        MajCtl()

    End Sub

    Private Sub Btn_ValiderBord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ValiderBord.Click
        If _Bordereau Is Nothing Then
            Reset()
            Exit Sub
        End If
        ParentCursorSetHourglass()
        ParentStatusSetInfo(Icone:=FormIcons.Disquette, Statut:="Validation du bordereau {0} en cours ...".ToFormatInvariant(_Bordereau.LibelleNumeroBordereauComplet))
        ' After validation, MajCtl hides Supprimer and may show the export and title update
        ' buttons.
        _Bordereau.ValiderBordereau()
        OnBordereauUpdated(New Lordaren.Facturation.Objets.BordereauUpdatedEventArgs(_Bordereau, ActionRealiseSurObjet.Modification))
        ParentResetAllStatusInfo()
        ParentCursorSetDefaut()
        MajCtl()
    End Sub

    Private Sub Btn_SupprimerBord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SupprimerBord.Click
        If _Bordereau Is Nothing Then
            Reset()
            Exit Sub
        End If
        ParentCursorSetHourglass()
        ParentStatusSetInfo(Icone:=FormIcons.Disquette, Statut:="Suppression du bordereau {0} en cours ...".ToFormatInvariant(_Bordereau.LibelleNumeroBordereauComplet))
        ' Delete only marks the slip. It is saved and the control reset only when DataState
        ' becomes Supprime, and the event is raised only when the save succeeds. In any other
        ' state the slip stays on display.
        _Bordereau.Delete()
        If _Bordereau.DataState = DataState.Supprime Then
            If _Bordereau.SaveToDatabase Then
                OnBordereauUpdated(New Lordaren.Facturation.Objets.BordereauUpdatedEventArgs(_Bordereau, ActionRealiseSurObjet.Suppression))
            End If
            Reset()
        End If
        ParentResetAllStatusInfo()
        ParentCursorSetDefaut()
    End Sub

    ''' <summary>
    ''' Runs only for a validated slip. It checks the third parties, asks for a folder, writes the
    ''' export files, offers to send them by mail and records the transfer date.
    ''' </summary>
    Private Sub Btn_ExporterMuse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ExporterMuse.Click
        If _Bordereau Is Nothing Then Exit Sub
        If Not _Bordereau.HasValidation Then Exit Sub
        Dim ExportMuse As New Lordaren.Facturation.Process.Export.ExportMuse(_Bordereau)
        Dim MyApplicationUserSettings As New FacturationUserSettings
        ParentCursorSetHourglass()
        ' The folder remembered in user settings is offered only if it still exists.
        Dim DefaultDirInfo As New IO.DirectoryInfo(MyApplicationUserSettings.ExportMuseFolder)
        If Not IO.Directory.Exists(DefaultDirInfo.FullName) Then DefaultDirInfo = Nothing
        ParentStatusSetInfo(Icone:=FormIcons.Processing, Statut:="Test de la validit� des tiers en cours ...")
        If ExportMuse.ValiderTiers Then
            ParentStatusSetInfo(Icone:=FormIcons.Ouvrir, Statut:="S�lection du r�pertoire de destination des fichiers d'export MUSE ...")
            dial_Folder.Description = "S�lectionner le r�pertoire d'extraction des fichiers MUSE"
            If DefaultDirInfo IsNot Nothing Then dial_Folder.SelectedPath = DefaultDirInfo.FullName
            If dial_Folder.ShowDialog = DialogResult.OK AndAlso Not String.IsNullOrEmpty(dial_Folder.SelectedPath) Then
                ' The chosen folder is saved to settings before exporting, even if the export then
                ' fails.
                MyApplicationUserSettings.ExportMuseFolder = dial_Folder.SelectedPath
                ParentStatusSetInfo(Icone:=FormIcons.Disquette, Statut:="Cr�ation des fichiers d'export MUSE ...")
                Dim ResultExport As Lordaren.Facturation.Process.Export.ExportFactureResult
                ' ApplicationContext.ModeTest chooses the second argument: 5 in test mode,
                ' otherwise 0.
                If GallaTor.Config.ApplicationContext.ModeTest Then
                    ResultExport = ExportMuse.ExporterInterfaceFacture(dial_Folder.SelectedPath, 5)
                Else
                    ResultExport = ExportMuse.ExporterInterfaceFacture(dial_Folder.SelectedPath, 0)
                End If

                ' Mailing, recording and notifying happen only when the export returns a result
                ' with Passed set.
                If ResultExport IsNot Nothing AndAlso ResultExport.Passed Then
                    ' Demande si transmission automatique
                    Dim FichierTransmis As Boolean = False
                    Dim userCurrent = Me.Services.GetRequiredService(Of GestIpgRuntimeSettings).User
                    If UserMessage.MessageQuestion(MessageQuestionType.YesNo, "Transmission � la comptabilit�", "Voulez-vous transmettre automatiquement par mail le fichier g�n�r� au service comptable ?") = UserMessageResponse.Yes Then
                        Dim BodyMail As String = "L'utilisateur '{3}' vient de g�n�rer un fichier d'import MUSE � int�grer.<BR/>Ce fichier en pi�ce jointe de ce mail correspond � un bordereau de {0} cotisations ({1}) r�f�renc� sous le n�{2}.<BR/>"
                        BodyMail = BodyMail.ToFormatInvariant(_Bordereau.NombrePaiements, _Bordereau.LibelleTypeBordereau, _Bordereau.LibelleNumeroBordereauComplet, userCurrent.NomPrenom)
                        BodyMail &= "<BR/>Merci de transmettre � l'utilisateur un bordereau r�capitulatif comportant les n� de titres affect�s � chaque paiement."
                        If Lordaren.Facturation.Process.Export.ExportMuse.EnvoyerMailFichierExport(Me.Services, userCurrent, "Transmission d'un fichier d'import MUSE - " + _Bordereau.LibelleNumeroBordereauComplet, BodyMail, ResultExport.ZipFile, ResultExport.TiersExternes) Then
                            ' In test mode a successful mail records no transfer, but
                            ' FichierTransmis is still set, so the manual prompt below is skipped.
                            If Not GallaTor.Config.ApplicationContext.ModeTest Then SaveTransFichierCompta(Date.Now.Date())
                            FichierTransmis = True
                        Else
                            GallaTor.UI.Core.UserMessage.MessageCritical("Erreur de transmission de fichier par mail", "La transmission du fichier par mail a �chou�e, veuillez r�aliser le mail vous-m�me ou contacter Paul MARTIN.")
                        End If
                    End If
                    ' S'il n'a pas �t� transmis par mail, propose malgr� tout enregistrement TransCpta
                    If (Not FichierTransmis AndAlso UserMessage.MessageQuestion(MessageQuestionType.YesNo, "Enregistrement de la transmission � la comptabilit�", "En l'absence d'envoi automatique du fichier par mail au service comptable, voulez-vous malgr� tout enregistrer une date de transmission pour cette demande ?") = UserMessageResponse.Yes) Then
                        SaveTransFichierCompta(Date.Now.Date())
                    End If
                    ' Modification is reported whenever the export passed, whether or not a
                    ' transfer was recorded.
                    OnBordereauUpdated(New Lordaren.Facturation.Objets.BordereauUpdatedEventArgs(_Bordereau, ActionRealiseSurObjet.Modification))
                End If
            End If
        End If
        ' Refreshes the display so the transfer fields and button states follow any date just
        ' recorded.
        MajCtl()

        ParentResetAllStatusInfo()
        ParentCursorSetDefaut()
    End Sub

    ''' <summary>
    ''' The detail screen is opened by the host through BordereauActionRequested. The control keeps
    ''' the slip on display.
    ''' </summary>
    Private Sub Btn_ViewDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ViewDetail.Click
        If _Bordereau Is Nothing Then
            Reset()
            Exit Sub
        Else
            ParentCursorSetHourglass()
            Dim statut As String = "Chargement et ouverture du d�tail du bordereau {0} en cours ...".ToFormatInvariant(_Bordereau.LibelleNumeroBordereauComplet)
            ParentStatusSetInfo(Icone:=FormIcons.Ouvrir, Statut:=statut)
            OnBordereauActionRequested(New BordereauEventArgs(_Bordereau, ControleBordereauAction.ShowDetail))
            ParentResetAllStatusInfo()
            ParentCursorSetDefaut()
        End If

    End Sub

    ''' <summary>
    ''' The title update is handed to the host in the same way, and the control is then reset rather
    ''' than keeping the slip.
    ''' </summary>
    Private Sub Btn_MajTitres_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_MajTitres.Click
        If _Bordereau Is Nothing Then
            Reset()
            Exit Sub
        Else
            ParentCursorSetHourglass()
            Dim statut As String = "Chargement et ouverture de la mise � jour des titres du bordereau {0} en cours ...".ToFormatInvariant(_Bordereau.LibelleNumeroBordereauComplet)
            ParentStatusSetInfo(Icone:=FormIcons.Ouvrir, Statut:=statut)
            OnBordereauActionRequested(New BordereauEventArgs(_Bordereau, ControleBordereauAction.ShowDetailTitres))
            ParentResetAllStatusInfo()
            ParentCursorSetDefaut()
            Reset()
        End If

    End Sub

    ''' <summary>
    ''' Keeps the contribution types in line with the chosen species.
    ''' </summary>
    Private Sub cmbEspece_ValueChanged(sender As Object, e As EventArgs) Handles cmbEspece.ValueChanged
        LoadTypeCotisation()
    End Sub

    ''' <summary>
    ''' Keeps the contribution types in line with the campaign year, which also decides the
    ''' organisation substitution in LoadTypeCotisation.
    ''' </summary>
    Private Sub ctlCampagne_AnneeChanged(sender As Object, e As EventArgs) Handles ctlCampagne.AnneeChanged
        LoadTypeCotisation()
    End Sub


#End Region

#End Region

End Class
End Namespace
