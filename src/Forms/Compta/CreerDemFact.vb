' Builds one billing request from a preselected set of invoices and saves it. Init must run before
' the form loads: it keeps the invoices, billing type, year and organisme, and fills the year
' selector and the grouping combo. On load, type "P" fills cmbEcheances with upcoming direct-debit
' due dates. InitDemFact then creates a fresh request bound to dBindDemFact. The create button
' moves the eligible invoices into that request and saves it. The year and due-date handlers keep
' the current request's fields in step with the controls.
Imports GallaTor.Objets.References
Imports GallaTor.UI.Core

Namespace Forms.Compta
Public NotInheritable Class CreerDemFact

    Private _Factures As Facturation.Objets.FactureCollection
    Private _TypeFact As Facturation.Objets.RefFacturationDivers
    Private _Annee As Annee
    Private _Organisme As InterServices.Objets.Organisme
    ''' <summary>
    ''' Replaced by a new instance on every InitDemFact call. The handlers check it for Nothing
    ''' because their events can fire before the first instance exists.
    ''' </summary>
    Private _DemFact As Facturation.Objets.DemandeFacturation

    ''' <summary>
    ''' The service provider goes to the base form, and Services is later passed to the DetailLot
    ''' dialog.
    ''' </summary>
    Public Sub New(ByVal services As IServiceProvider)
        MyBase.New(services)
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Initialisation de la vue
    ''' </summary>
    ''' <param name="factures">Collection de factures selectionnees pour 
    ''' creation d'une demande de facturation</param>
    Public Sub Init(ByVal factures As Facturation.Objets.FactureCollection,
                    ByVal typeFact As Facturation.Objets.RefFacturationDivers,
                    ByVal anneeSelectionne As Annee,
                    ByVal an As Annee,
                    ByVal orga As InterServices.Objets.Organisme)

        ' Init stops here if the invoices, either year or the organisme is null.
        ArgumentNullException.ThrowIfNull(factures, NameOf(factures))
        ArgumentNullException.ThrowIfNull(anneeSelectionne, NameOf(anneeSelectionne))
        ArgumentNullException.ThrowIfNull(an, NameOf(an))
        ArgumentNullException.ThrowIfNull(orga, NameOf(orga))

        _Factures = factures
        _TypeFact = typeFact
        ' The request's year comes from an; anneeSelectionne is used only to preselect the
        ' exercise control.
        _Annee = an
        _Organisme = orga

        ' selection Annee
        ctlExerciceCompta.FillAnnees(anneeSelectionne.AnneeNumber)

        'regroupement facture
        Dim lstRegroupement As New GallaTor.UI.Specialized.RefDiversComboItemCollection
        ' The grouping choices come from the invoice collection itself, so they depend on which
        ' invoices were selected.
        For Each regroup As Facturation.Objets.RefFacturationDivers In _Factures.RegroupementPossibles
            lstRegroupement.Add(regroup)
        Next
        cmbRegroupementFactures.Initialize(lstRegroupement)
    End Sub

    ''' <summary>
    ''' Chargement de  la vue
    ''' </summary>
    Private Sub For_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ShowBanniere = True
        Me.ShowStatusStrip = True

        ' Only billing type "P" shows and fills the due-date combo; for every other type it is
        ' hidden.
        Select Case _TypeFact.ValRef
            Case "P"
                cmbEcheances.Visible = True
                cmbEcheances.Clear()
                'Chargement des liste echeances prelevement
                Dim joursMin As Integer? = InterServices.Objets.RefParamDivers.GetNombreParam("PREL_AUTO_MIN_JOURS")
                Dim joursMax As Integer? = InterServices.Objets.RefParamDivers.GetNombreParam("PREL_AUTO_MAX_JOURS")

                ' Both day bounds are required. The minimum is checked first, so when both are
                ' missing only the minimum is reported.
                If Not joursMin.HasValue Then
                    Throw New GallaTor.Objets.References.ParamDiversNotSetException("PREL_AUTO_MIN_JOURS", GallaTor.Objets.References.TypeValeurParam.Jours0)
                ElseIf Not joursMax.HasValue Then
                    Throw New GallaTor.Objets.References.ParamDiversNotSetException("PREL_AUTO_MAX_JOURS", GallaTor.Objets.References.TypeValeurParam.Jours0)
                End If

                Dim dtNow As DateOnly = GallaTor.TimeDateHelpers.DateOnlyHelper.Now
                ' The window is counted from today. For example, a minimum of 5 and a maximum of
                ' 30 load the due dates falling between today+5 and today+30.
                Dim echeancesPrelAuto As Facturation.Objets.EcheancePrelAutoCollection = Facturation.Objets.EcheancePrelAutoCollection.Load(dtNow.AddDays(joursMin.Value), dtNow.AddDays(joursMax.Value))

                ' If nothing is loaded, the combo stays cleared, and InitDemFact then finds no
                ' selection and shows its critical message.
                If echeancesPrelAuto IsNot Nothing Then
                    Dim lst As New GallaTor.UI.Specialized.DateOnlyComboItemCollection
                    For Each e_pa As Facturation.Objets.EcheancePrelAuto In echeancesPrelAuto
                        e_pa.DateReferenceLibelle = GallaTor.TimeDateHelpers.DateOnlyHelper.Now
                        lst.Add(e_pa.DateEchange, e_pa.LibelleComplet, e_pa)
                    Next
                    cmbEcheances.Initialize(lst)
                End If
            Case Else
                cmbEcheances.Visible = False
        End Select

        ' Must come after the due-date combo is filled, because InitDemFact reads its selected
        ' entry.
        InitDemFact()
    End Sub

#Region " Gestion des �v�nements "

    ''' <summary>
    ''' Annulation
    ''' </summary>
    Private Sub Btn_Annuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Annuler.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Detail de la selection 
    ''' </summary>
    Private Sub Btn_ViewDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ViewDetail.Click
        ' The Using block disposes the detail dialog once its modal display ends.
        Using f As New DetailLot(Services)
            f.Init(_Factures, False)
            f.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.CenterOnOwner, Me)
        End Using
    End Sub

    ''' <summary>
    ''' Creer la demande de facturation
    ''' </summary>
    Private Sub Btn_Creer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Creer.Click
        Me.CursorSetHourglass()
        Me.StatusSetInfo(FormIcons.Processing, "Création d'une nouvelle demande de facturation ...")

        Me.ProgressBarInitialize(Me._Factures.Count)
        ' A single ParamCvo instance is created once and passed to every invoice in the loop.
        Dim pcvo As Facturation.Objets.ParamCvo = Facturation.Objets.ParamCvo.NewInstance()
        For i As Integer = 0 To Me._Factures.Count - 1
            Dim fact As Facturation.Objets.Facture = Me._Factures.Item(i)

            ' AndAlso skips DemanderFacturationCA67 for invoices of another type. For a matching
            ' invoice, its Boolean result decides whether it joins the request. For example, 10
            ' invoices of which 3 have another type give at most 7 added.
            Dim test As Boolean = (fact.TypeFacture = Me._DemFact.TypeFacture AndAlso fact.DemanderFacturationCA67(Me._DemFact, pcvo))
            If (test) Then
                _DemFact.Factures.Add(fact)
            End If

            Me.ProgressBarSetValue(i)
        Next
        Me.ProgressBarReset()

        Me.StatusSetInfo(FormIcons.Disquette, "Enregistrement de la demande dans la base de données ...")

        ' On success, the request is reloaded before its full number and invoice count are shown.
        If _DemFact.SaveToDatabase() Then
            _DemFact.Reload()
            UserMessage.MessageInformation("Demande de facturation contituée avec succès",
                                           "La demande de facturation <{0}> a été constituée avec succès." & Environment.NewLine &
                                           "Elle regroupe {1} factures.",
                                           _DemFact.LibelleNumeroDemandeComplet,
                                           _DemFact.NombreFactures)
            Me.Close()
        Else
            'supprimer demande facturation sur toutes les factures si elles n'existent plus car supprimées dans la BD
            For Each fact As Facturation.Objets.Facture In _DemFact.Factures
                fact.OterDemandeFacturationCA67()
                fact.SaveToDatabase()
            Next
            InitDemFact()
            Me.ResetAllStatusInfo()
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Echeance modifie
    ''' </summary>
    Private Sub cmbEcheances_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEcheances.ValueChanged
        If _DemFact IsNot Nothing Then
            Dim e_pa As Facturation.Objets.EcheancePrelAuto = cmbEcheances.SelectedModel
            If e_pa Is Nothing Then
                ' Clearing the due-date selection clears both the due date and the settlement
                ' date.
                _DemFact.DateEcheance = Nothing
                _DemFact.DateReglement = Nothing
            Else
                _DemFact.DateEcheance = e_pa.DateEchange
                _DemFact.DateReglement = e_pa.DateReglement
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exercice selectionne par utilisateur
    ''' </summary>
    Private Sub ctlExerciceCompta_AnneeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlExerciceCompta.AnneeChanged
        If _DemFact IsNot Nothing Then
            ' The year read from the control is converted with ToOldAnnee before it is stored on
            ' the request.
            _DemFact.Annee = ctlExerciceCompta.Annee.ToOldAnnee()
        End If
    End Sub

    ''' <summary>
    ''' Nouvelle demande facturation
    ''' </summary>
    Private Sub InitDemFact()
        ' The binding is first pointed at the type, which drops the old request before the new
        ' object is attached.
        dBindDemFact.DataSource = GetType(Facturation.Objets.DemandeFacturation)
        _DemFact = New Facturation.Objets.DemandeFacturation
        With _DemFact
            .Annee = _Annee
            .Organisme = _Organisme
            .TypeFacture = _TypeFact.ValRef
            Select Case _TypeFact.ValRef
                Case "P"
                    ' This relies on the combo already having been filled in For_Load. In Init it
                    ' is still empty.
                    Dim e_pa_select As Facturation.Objets.EcheancePrelAuto = cmbEcheances.SelectedModel
                    If e_pa_select Is Nothing Then
                        ' Only a message is shown here; the request is still created, without due
                        ' or settlement dates.
                        UserMessage.MessageCritical("Plus de date de prélèvement disponible !", "La liste des dates de prélèvements à venir est vide. Veuillez d'abord renseigner les dates de prélèvement possibles dans la base de données.")
                    Else
                        .DateEcheance = e_pa_select.DateEchange
                        .DateReglement = e_pa_select.DateReglement
                    End If
                Case Else
                    .DateEcheance = Nothing
                    .DateReglement = Nothing
            End Select
        End With

        Me.dBindDemFact.DataSource = Me._DemFact
        Me.dBindDemFact.ResetBindings(False)

        ' The count shown is the full selection, not the number of invoices that will pass the
        ' eligibility test.
        Me.Txt_NbFact.Value = Me._Factures.Count

        If Me._Factures.Count > 0 Then
            Dim fact1 As Facturation.Objets.Facture = Me._Factures.Item(0)
            ' Only the first invoice decides the special label. The remaining invoices are assumed
            ' to share its service.
            If fact1.Prestation.CodePrestation = "CONT_LAIT" Then
                ' 16/03/2021 personnalisation du libellé global
                Me._DemFact.LibelleObjet = "CONTROLE LAITIER - " & fact1.LibelleAnneeMoisCL.ToUpperInvariant()
            End If
        End If

        ' The first due date and the first grouping are preselected whenever their lists are not
        ' empty.
        If cmbEcheances.Count > 0 Then
            Me.cmbEcheances.SelectFirstItem()
        End If

        If cmbRegroupementFactures.Count > 0 Then
            Me.cmbRegroupementFactures.SelectFirstItem()
        End If


        ' Commits any pending edit on the binding source to the new request.
        Me.dBindDemFact.EndEdit()
    End Sub
End Class
End Namespace
