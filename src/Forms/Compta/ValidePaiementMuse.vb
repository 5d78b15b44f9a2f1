' A form that lists invoices paid by MUSE title for a chosen organisation and year, and optionally
' lets the user toggle each invoice's title payment. Init picks read-only or validation mode and
' lays out the grid; Load fills the criteria and refreshes the display. The validate button locks
' the criteria and loads the invoices into dBind_Paiements, and the change-mode button unlocks
' them and empties the grid. MajAffiche derives every control's enabled state from _ModeLocked and
' _ValidFactures, so each step that changes either calls it afterwards.
Imports GallaTor.Data
Imports GallaTor.Objets.Collections
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports GallaTor.UI.Collections
Imports GallaTor.UI.Core
Imports GallaTor.UI.Specialized
Imports GallaTor.Winforms.Core
Imports GallaTor.Winforms.KryptonToolkit
Imports Lordaren.Facturation.Editions
Imports Lordaren.Facturation.Objets
Imports Krypton.Toolkit

Namespace Forms.Compta
Public NotInheritable Class ValidePaiementMuse
  Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

#Region "Fields"
  ''' <summary>
  ''' Loaded invoices, or Nothing while unlocked; printing and the print button both depend on it.
  ''' </summary>
  Private _ValidFactures As FacturePaiementMuseCollection
  ''' <summary>
  ''' True while results are shown and the organisation, year and view criteria are frozen.
  ''' </summary>
  Private _ModeLocked As Boolean
  ''' <summary>
  ''' Set by Init; only in this mode can a double-click change a payment.
  ''' </summary>
  Private _CanValider As Boolean
#End Region

#Region "Constructors"
  Public Sub New(services As IServiceProvider)
    MyBase.New(services)
    InitializeComponent()
  End Sub

#End Region

#Region "Methods"
  ''' <summary>
  ''' Must run before the form is shown. The grid fills the space between its upper anchor and
  ''' grpMajEtatRestes with 5 px gaps, e.g. info group Top 10 and Height 60 gives gridTop 75, and
  ''' grpMajEtatRestes.Top 400 then gives height 320.
  ''' </summary>
  Public Sub Init(canValider As Boolean)
    _CanValider = canValider
    Me.grpInfoUtilisation.Visible = canValider
    Me.colDerniereDatePaiement.Visible = canValider

    Dim gridTop As Integer
    Dim gridHeight As Integer
    If _CanValider Then
      Me.Text = "Facturation - Validation des paiments sur titre MUSE"
      gridTop = Me.grpInfoUtilisation.Top + Me.grpInfoUtilisation.Height + 5
      gridHeight = Me.grpMajEtatRestes.Top - 5 - gridTop
    Else
      Me.Text = "Facturation - Liste des paiments sur titre MUSE"
      gridTop = Me.lblGridFactures.Top + Me.lblGridFactures.Height + 5
      gridHeight = Me.grpMajEtatRestes.Top - 5 - gridTop
    End If

    Me.dGrid_Factures.Top = gridTop
    Me.dGrid_Factures.Height = gridHeight
  End Sub

  Private Sub For_Load(sender As Object, e As EventArgs) Handles Me.Load
    ' The years must be filled before MajAffiche, which reads the selected year.
    Me.ctlAnnee.FillAnnees(2000, 2022)
    MajAffiche()
    ' Calling the handler directly fills the view combo, which LoadFactures later reads.
    Me.ctlOrganisme_OrganismeChanged(Me, EventArgs.Empty)
  End Sub

  Private Sub ctlOrganisme_OrganismeChanged(sender As Object, e As EventArgs) Handles ctlOrganisme.OrganismeChanged
    LoadComboTypeVisualisation()
    MajAffiche()
  End Sub

  Private Sub dGrid_Factures_DataError(sender As Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dGrid_Factures.DataError
    ' Cancelling stops the grid from raising its own error for bad cell values.
    e.Cancel = True
  End Sub
  Private Sub dGrid_Factures_DoubleClick(sender As Object, e As EventArgs) Handles dGrid_Factures.DoubleClick
    If Not _CanValider Then Return
    ' Only acts on a loaded, locked result list.
    If Not _ModeLocked Then Return
    If Me.dBind_Paiements.Current Is Nothing Then Return
    Dim f As FacturePaiementMuse = Me.dBind_Paiements.Current
    ' A positive balance, e.g. 120, records the title payment; a balance of 0 or below removes it.
    ' The change is saved, reloaded, and the row is redrawn.
    If f.RestePayer > 0 Then
      f.EnregistrePaiementTitre()
    Else
      f.OterPaiementTitre()
    End If
    f.SaveToDatabase()
    f.Reload()
    Me.dBind_Paiements.ResetCurrentItem()
  End Sub

#Region "Boutons"
  Private Sub Btn_Fermer_Click(sender As Object, e As EventArgs) Handles Btn_Fermer.Click
    Me.Close()
  End Sub

  Private Sub Btn_ValiderMode_Click(sender As Object, e As EventArgs) Handles Btn_ValiderMode.Click
    _ModeLocked = True
    MajAffiche()
    LoadFactures()
    ' An empty search returns to unlocked mode, which also clears _ValidFactures.
    If Me.dBind_Paiements.Count = 0 Then
      UserMessage.MessageInformation("Aucune facture trouv�e !", "La recherche s'est termin�e et aucune facture ne r�pondant aux crit�res n'a �t� trouv�e.")
      Btn_ChangerMode_Click(Me, EventArgs.Empty)
    End If
  End Sub
  Private Sub Btn_ChangerMode_Click(sender As Object, e As EventArgs) Handles Btn_ChangerMode.Click
    _ValidFactures = Nothing
    ' Binding to the type keeps the grid's columns while showing no rows.
    Me.dBind_Paiements.DataSource = GetType(FacturePaiementMuse)
    _ModeLocked = False
    MajAffiche()
  End Sub

  Private Sub Btn_PrintListe_Click(sender As Object, e As EventArgs) Handles Btn_PrintListe.Click
    If _ValidFactures Is Nothing Then Return
    Dim listTris As New GallaTor.UI.Specialized.StringComboItemCollection
    listTris.Add(New GallaTor.UI.Specialized.StringComboItem("1", "Tri par num�ro de tiers", Etats.TriListe.NumTiers))
    listTris.Add(New GallaTor.UI.Specialized.StringComboItem("2", "Tri par num�ro de titre", Etats.TriListe.NumTitre))
    Using f As New Winforms.KryptonToolkit.Forms.Editions.PrintEtatFacturePaiementTitreCollection(Services)
      f.Init(_ValidFactures, "Facturation - Impression d'une liste de titres", listTris)
      f.ShowDialog(InitialFormPosition.CenterParent, Me)
    End Using
  End Sub
#End Region

  ''' <summary>
  ''' Values 0, -1 and -2 match TriState False, True and UseDefault, which LoadFactures passes on as
  ''' is; -3 marks the IPG filter.
  ''' </summary>
  Private Sub LoadComboTypeVisualisation()
    Dim list As New IntegerComboItemCollection
    list.Add(0, "Titres non pay�s uniquement")
    list.Add(-1, "Titres pay�s uniquement")
    list.Add(-2, "Tous les titres")
    list.Add(-3, "Titres non pay�s IPG uniquement")
    Me.cmbModeVisualisation.Initialize(list)
  End Sub
  Private Sub MajAffiche()
    Me.ctlOrganisme.ListeEnabled = Not _ModeLocked
    Me.ctlAnnee.ListeEnabled = Not _ModeLocked
    Me.cmbModeVisualisation.ListeEnabled = Not _ModeLocked
    Me.Btn_ValiderMode.Enabled = Not _ModeLocked
    Me.Btn_ChangerMode.Enabled = _ModeLocked
    ' The Nothing test comes first, so Count is read only on a loaded collection.
    Me.Btn_PrintListe.Enabled = _ValidFactures IsNot Nothing AndAlso (_ModeLocked And _ValidFactures.Count > 0)
    Dim Org As InterServices.Objets.Organisme = Me.ctlOrganisme.Organisme
    Dim Annee As Annee = Me.ctlAnnee.Annee.ToOldAnnee
    ' With no organisation, accounting or year, the sync group stays hidden.
    If Org Is Nothing OrElse Org.Comptabilite Is Nothing OrElse Annee Is Nothing Then
      Me.grpMajEtatRestes.Visible = False
    Else
      Dim Compta As InterServices.Objets.Comptabilite = Me.ctlOrganisme.Organisme.Comptabilite
      Dim CompOpts As InterServices.Objets.OptionsComptabilite = Compta.GetOptions(Annee.PremierJour)

      Me.grpMajEtatRestes.Values.Heading = "Derni�re int�gration d'un �tat des restes MUSE fournit par le service comptable"
      ' The last sync is shown only when both flags are true.
      If CompOpts.EstComptabiliteMuse And Compta.EstComptabiliteCAAlsace Then
        Me.grpMajEtatRestes.Visible = True
        Dim lastImport As DateTime = Compta.GetLastSyncDate("MUSE")
        Dim UserImport As String = Compta.GetLastSyncUser("MUSE")
        ' Nothing here is the default DateTime, displayed as N/A.
        If lastImport = Nothing Then
          Me.txtDtDernMajRestes.Text = "N/A"
          Me.txtUserMajRestes.Text = "N/A"
        Else
          Me.txtDtDernMajRestes.Text = lastImport.ToShortDateString() & " " & lastImport.ToShortTimeString()
          Me.txtUserMajRestes.Text = UserImport
        End If
      Else
        Me.grpMajEtatRestes.Visible = False
      End If
    End If
    CompteElements()
  End Sub
  Private Sub LoadFactures()
    Dim VisuMode As Integer = DirectCast(Me.cmbModeVisualisation.SelectedValue, Integer)
    Dim tsPaye As TriState
    Dim tryFiltreIpg As Boolean
    ' Values 0, -1 and -2 pass straight through; -3 loads unpaid titles, then keeps only IPG
    ' invoices, sorted by NumeroCheptel.
    If VisuMode >= -2 Then
      tsPaye = VisuMode
      tryFiltreIpg = False
    Else
      tsPaye = TriState.False
      tryFiltreIpg = True
    End If
    ResetActions()
    _ValidFactures = FacturePaiementMuseCollection.Load(Me.ctlAnnee.Annee.ToOldAnnee, Me.ctlOrganisme.Organisme, tsPaye, AddressOf HandleBaseFormEvents)
    If tryFiltreIpg AndAlso _ValidFactures IsNot Nothing Then
      ' The filtered result is wrapped in a new collection so that it can be bound and printed
      ' like a loaded one.
      _ValidFactures = FacturePaiementMuseCollection.NewInstance(_ValidFactures.Where(Function(f) f.IsIpg).OrderBy(Function(f) f.NumeroCheptel))
    End If
    If _ValidFactures Is Nothing Then
      Me.dBind_Paiements.DataSource = GetType(FacturePaiementMuse)
    Else
      ' No row starts selected in the new binding.
      _ValidFactures.SelectNone()
      Me.dBind_Paiements.DataSource = _ValidFactures
    End If
    MajAffiche()
  End Sub
#End Region

#Region "Form utilities"
  Protected Overrides Sub OnCompteElements(e As EventArgs)
    MyBase.OnCompteElements(e)
    ' The count reflects the binding source, so an emptied grid shows 0.
    StatusSetInfo(FormIcons.Information, "Nb factures avec titre : {0}", Me.dBind_Paiements.Count)
  End Sub
  Protected Overrides Sub BeginExecQueryAction(e As BeginExecQueryEventArgs)
    MyBase.BeginExecQueryAction(e)
    StatusSetInfo(FormIcons.Loupe, "Recherche des factures avec titre ...")
  End Sub
  Protected Overrides Sub BeginLoadDataAction(e As BeginLoadDataEventArgs)
    MyBase.BeginLoadDataAction(e)
    StatusSetInfo(FormIcons.Import, "Chargement des factures avec titre ...")
  End Sub
#End Region

End Class
End Namespace
