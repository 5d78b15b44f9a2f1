' Lets a user choose an organisation, a year, a viewing mode and a service, then lock those
' criteria and load the matching Octagri payment invoices into a grid. The boolean _ModeLocked
' switches between search mode, where the criteria are editable, and locked mode, where the list
' is loaded. MajAffiche applies that state to the controls and also shows the last OCTAGRI sync
' for Qualiac, CA Alsace accounting. When Init enables validation, double-clicking a row in locked
' mode records or removes its payment and saves it. The base form's status hooks report the count
' and the loading steps.
Imports GallaTor.Data
Imports GallaTor.Objets
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports GallaTor.UI.Core
Imports GallaTor.UI.Specialized
Imports GallaTor.Winforms.KryptonToolkit
Imports Lordaren.Facturation.Editions
Imports Lordaren.Facturation.Objets
Imports Lordaren.InterServices.Objets
Imports Lordaren.Winforms.KryptonToolkit.Controls
Imports System.Windows.Forms
Imports GallaTor.Winforms.KryptonToolkit.Controls

Namespace Forms.Compta
Partial Public NotInheritable Class ValidePaiementQualiac
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

#Region " Constructeurs "

    Public Sub New(services As IServiceProvider)
        MyBase.New(services)

        InitializeComponent()
    End Sub

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Places the grid under the usage group in validation mode, or under its label otherwise, and
    ''' stretches it to 5 pixels above the sync group; e.g. group Top 100 and Height 40 give top
    ''' 145, and a sync group at 500 gives height 350.
    ''' </summary>
    Public Overloads Sub Init(canValider As Boolean)
        _CanValider = canValider
        grpInfoUtilisation.Visible = canValider
        colDerniereDatePaiement.Visible = canValider

        ' Initialisation du positionnement des éléments
        Dim top As Integer
        Dim height As Integer
        If _CanValider Then
            MyBase.Text = "Facturation - Validation des paiments sur titre QUALIAC"
            top = grpInfoUtilisation.Top + grpInfoUtilisation.Height + 5
            height = grpMajEtatRestes.Top - 5 - top
        Else
            MyBase.Text = "Facturation - Liste des paiments sur titre QUALIAC"
            top = lblGridFactures.Top + lblGridFactures.Height + 5
            height = grpMajEtatRestes.Top - 5 - top
        End If
        dGrid_Factures.Top = top
        dGrid_Factures.Height = height
    End Sub

#End Region

#Region " Form Events "

    ''' <summary>
    ''' Years are listed from 2023 on.
    ''' </summary>
    Private Sub For_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ctlAnnee.FillAnnees(2023)
        MajAffiche()
        ' Calling the organisation handler directly fills the view mode and service combos for the
        ' initial organisation.
        ctlOrganisme_OrganismeChanged(Me, EventArgs.Empty)
    End Sub

#End Region

#Region " Control Events "

    ''' <summary>
    ''' The service list depends on both organisation and year, so it is rebuilt here as well as on
    ''' year change.
    ''' </summary>
    Private Sub ctlOrganisme_OrganismeChanged(sender As Object, e As EventArgs) Handles ctlOrganisme.OrganismeChanged
        LoadComboTypeVisualisation()
        LoadComboPrestation()
        MajAffiche()
    End Sub

    ''' <summary>
    ''' Only the services are reloaded, since the view mode list does not depend on the year.
    ''' </summary>
    Private Sub ctlAnnee_AnneeChanged(sender As Object, e As EventArgs) Handles ctlAnnee.AnneeChanged
        LoadComboPrestation()
        MajAffiche()
    End Sub

    Private Sub dGrid_Factures_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dGrid_Factures.DataError
        ' Handling the event stops the grid from showing its default error dialog for values it
        ' cannot display.
        e.Cancel = True
    End Sub

    Private Sub dGrid_Factures_DoubleClick(sender As Object, e As EventArgs) Handles dGrid_Factures.DoubleClick
        ' Acts only in validation mode, with a list loaded and a row selected: an invoice with
        ' RestePayer 120 gets its payment recorded, one at 0 or below has it removed, and then it
        ' is saved, reloaded and its grid row refreshed.
        If _CanValider AndAlso _ModeLocked AndAlso dBind_Paiements.Current IsNot Nothing Then
            Dim fact = DirectCast(dBind_Paiements.Current, FacturePaiementOctagri)
            If fact.RestePayer > 0 Then
                fact.EnregistrePaiementOctagri()
            Else
                fact.OterPaiementOctagri()
            End If
            fact.SaveToDatabase()
            fact.Reload()
            dBind_Paiements.ResetCurrentItem()
        End If
    End Sub

    Private Sub Btn_Fermer_Click(sender As Object, e As EventArgs) Handles Btn_Fermer.Click
        Close()
    End Sub

    Private Sub Btn_ValiderMode_Click(sender As Object, e As EventArgs) Handles Btn_ValiderMode.Click
        ' Criteria are locked before loading, and LoadFactures calls MajAffiche again once the
        ' list is bound.
        _ModeLocked = True
        MajAffiche()
        LoadFactures()

        ' Si aucune facture n'est retrouvée, on retourne au mode recherche
        If dBind_Paiements.Count = 0 Then
            GallaTor.UI.Core.UserMessage.MessageInformation("Aucune facture trouvée !", "La recherche s'est terminée et aucune facture ne répondant aux critères n'a été trouvée.")
            ' Reuses the change-mode handler to unlock the criteria and empty the grid.
            Btn_ChangerMode_Click(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub Btn_ChangerMode_Click(sender As Object, e As EventArgs) Handles Btn_ChangerMode.Click
        _ValidFactures = Nothing
        ' Binding to the type instead of a list empties the grid but keeps the columns of
        ' FacturePaiementOctagri.
        dBind_Paiements.DataSource = GetType(FacturePaiementOctagri)
        _ModeLocked = False
        MajAffiche()
    End Sub

    Private Sub Btn_PrintListe_Click(sender As Object, e As EventArgs) Handles Btn_PrintListe.Click
        If _ValidFactures IsNot Nothing Then
            ' Each sort choice carries its Etats.TriListe value.
            Dim combo = New StringComboItemCollection
            combo.Add(New StringComboItem("1", "Tri par numéro de tiers", Etats.TriListe.NumeroTiers))
            combo.Add(New StringComboItem("2", "Tri par numéro de titre", Etats.TriListe.NumeroTitre))

            'Depuis Octobre 2022, il ne doit plus y avoir, et ne plus être proposé, d’impression de « DOM » (Conformément à la Loi de finances rectificative)
        End If
    End Sub

#End Region

#Region " Private Properties "

    ''' <summary>
    ''' List bound to the grid; it is Nothing in search mode or when loading returned nothing.
    ''' </summary>
    Private _ValidFactures As FacturePaiementOctagriCollection
    ''' <summary>
    ''' True once the criteria have been validated and the list loaded.
    ''' </summary>
    Private _ModeLocked As Boolean
    ''' <summary>
    ''' Set by Init; enables the double-click payment toggle.
    ''' </summary>
    Private _CanValider As Boolean

#End Region

#Region " Private Methods "

    Private Sub LoadComboTypeVisualisation()
        ' Values 0, -1 and -2 equal TriState False, True and UseDefault, which LoadFactures passes
        ' on directly; -3 is handled there as a separate case.
        Dim combo = New IntegerComboItemCollection From {{0, "Factures non payés uniquement"}, {-1, "Factures payés uniquement"}, {-2, "Tous les factures"}, {-3, "Factures non payés IPG uniquement"}}
        cmbModeVisualisation.Initialize(combo)
    End Sub

    Private Sub LoadComboPrestation()
        Dim organisme As Organisme = ctlOrganisme.Organisme
        Dim annee As GallaTor.Objets.References.Annee = ctlAnnee.Annee.ToOldAnnee
        If organisme Is Nothing Or annee Is Nothing Then
            cmbPrestation.Clear()
        Else
            ' Services valid on the first day of the year, after a -1 entry that LoadFactures
            ' reads as no filter.
            Dim prestations = PrestationCollection.Load(organisme, annee.PremierJour)
            Dim combo = New IntegerComboItemCollection() From {{-1, "[Toutes prestations]"}}
            For Each p In prestations
                combo.Add(p.IdPrestation, p.LibellePrestation)
            Next

            cmbPrestation.Initialize(combo)
        End If
    End Sub

    Private Sub MajAffiche()
        ' Criteria and the validate button work only in search mode, and the change button only in
        ' locked mode.
        ctlOrganisme.ListeEnabled = Not _ModeLocked
        ctlAnnee.ListeEnabled = Not _ModeLocked
        cmbModeVisualisation.ListeEnabled = Not _ModeLocked
        cmbPrestation.ListeEnabled = Not _ModeLocked
        Btn_ValiderMode.Enabled = Not _ModeLocked
        Btn_ChangerMode.Enabled = _ModeLocked
        Btn_PrintListe.Enabled = False

        Dim organisme As Organisme = ctlOrganisme.Organisme
        Dim annee As GallaTor.Objets.References.Annee = ctlAnnee.Annee.ToOldAnnee
        If organisme Is Nothing OrElse organisme.Comptabilite Is Nothing OrElse annee Is Nothing Then
            grpMajEtatRestes.Visible = False
        Else
            Dim compta = ctlOrganisme.Organisme.Comptabilite
            Dim options = compta.GetOptions(annee.PremierJour)

            grpMajEtatRestes.Values.Heading = "Dernière synchronisation des paiements avec OCTAGRI"
            ' The sync group shows only if the year's options say Qualiac and the accounting is CA
            ' Alsace.
            If options.EstComptabiliteQualiac And compta.EstComptabiliteCAAlsace Then
                grpMajEtatRestes.Visible = True

                Dim dtMaj = compta.GetLastSyncDate("OCTA")
                Dim user = compta.GetLastSyncUser("OCTA")
                ' Date.MinValue is shown as N/A for both date and user.
                If dtMaj = Date.MinValue Then
                    txtDtDernMajRestes.Text = "N/A"
                    txtUserMajRestes.Text = "N/A"
                Else
                    txtDtDernMajRestes.Text = dtMaj.ToShortDateString & " " & dtMaj.ToShortTimeString
                    txtUserMajRestes.Text = user
                End If

            Else
                grpMajEtatRestes.Visible = False
            End If
        End If

        CompteElements()
    End Sub

    Private Sub LoadFactures()
        ' Choix du type de visualisation des factures
        Dim modeVisu = DirectCast(cmbModeVisualisation.SelectedValue, Integer)
        Dim modeVisuOcta As TriState
        Dim nonAutorise As Boolean
        ' Modes 0 to -2 map straight to TriState; -3 loads unpaid invoices (TriState.False) and
        ' flags the IPG filter below.
        If modeVisu >= -2 Then
            modeVisuOcta = CType(modeVisu, TriState)
            nonAutorise = False
        Else
            modeVisuOcta = TriState.False
            nonAutorise = True
        End If

        ' Choix de la prestation
        Dim prestationId = DirectCast(cmbPrestation.SelectedValue, Integer)
        ' Any id of 0 or below, including the -1 entry, loads all services.
        Dim prestationChoisie = If(prestationId <= 0, Nothing, Prestation.GetPrestation(prestationId))

        ' Chargement des factures
        ResetActions()
        ' The base form's event handler is passed to the loader along with the criteria.
        _ValidFactures = FacturePaiementOctagriCollection.Load(ctlAnnee.Annee.ToOldAnnee,
                                                        ctlOrganisme.Organisme,
                                                        modeVisuOcta,
                                                        prestationChoisie,
                                                        AddressOf HandleBaseFormEvents)

        If nonAutorise AndAlso _ValidFactures IsNot Nothing Then
            ' For mode -3 only IPG invoices are kept, sorted by herd number, in a new collection.
            Dim factsT = (From f In _ValidFactures Where f.IsIpg).OrderBy(Function(f) f.NumeroCheptel)
            _ValidFactures = FacturePaiementOctagriCollection.NewInstance(factsT)
        End If

        If _ValidFactures Is Nothing Then
            dBind_Paiements.DataSource = GetType(FacturePaiementOctagri)
        Else
            ' Selection is cleared before binding so no invoice starts selected.
            _ValidFactures.SelectNone()
            dBind_Paiements.DataSource = _ValidFactures
        End If
        MajAffiche()
    End Sub

#End Region

#Region " Base Form Events "

    ''' <summary>
    ''' Affiche le nombre de factures
    ''' </summary>
    ''' <param name="e">Arguments</param>
    Protected Overrides Sub OnCompteElements(e As EventArgs)
        MyBase.OnCompteElements(e)

        ' The count is read from the binding source, so it is 0 in search mode.
        StatusSetInfo(FormIcons.Information, "Nb factures Octagri : {0}", dBind_Paiements.Count)
    End Sub

    Protected Overrides Sub BeginExecQueryAction(e As BeginExecQueryEventArgs)
        MyBase.BeginExecQueryAction(e)

        ' Shown while the invoice query runs.
        StatusSetInfo(FormIcons.Loupe, "Recherche des factures Octagri ...")
    End Sub

    Protected Overrides Sub BeginLoadDataAction(e As BeginLoadDataEventArgs)
        MyBase.BeginLoadDataAction(e)

        ' Shown while the loaded invoices are being read in.
        StatusSetInfo(FormIcons.Import, "Chargement des factures Octagri ...")
    End Sub

#End Region

End Class
End Namespace
