' Lets the user look up invoices either by a tiers number typed into the embedded ctlTiers control
' or by an invoice number with a year and an organisme, chosen by two radio buttons. As the user
' types, the search button is enabled only when the active mode's input is valid. LancerRecherche
' sends the search to RechercherTiers or RechercherFacture. Each search raises NouvelleRecherche,
' then fills _Tiers and _ColFact, then raises exactly one of RechercheTrouve or
' RechercheNonTrouve, so handlers can read Tiers and Factures. Most public properties and the
' tiers events are passed straight through to or from ctlTiers.
Imports GallaTor.Extensions
Imports Lordaren.Facturation.Objets
Imports Lordaren.Winforms.KryptonToolkit.Controls
Imports GallaTor.UI.Core
Imports Lordaren.Core

Namespace Controls
Public NotInheritable Class CtlFindFactTiers
    Inherits GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl

#Region "D�clarations de variables locales"

    ''' <summary>
    ''' Set by the ctlTiers load and erase handlers in tiers mode, and directly from the found
    ''' invoice in invoice mode.
    ''' </summary>
    Private _Tiers As Lordaren.InterServices.Objets.Tiers
    ''' <summary>
    ''' Replaced by a new collection on every search, found or not, rather than cleared in place.
    ''' </summary>
    Private _ColFact As Lordaren.Facturation.Objets.VisuFactureCollection

#End Region

#Region "Evenements publics"
    ''' <summary>
    ''' Raised at the start of each search, before its outcome event, while Tiers and Factures still
    ''' hold the previous result.
    ''' </summary>
    Public Event NouvelleRecherche As EventHandler
    Private Sub OnNouvelleRecherche(e As EventArgs)
        RaiseEvent NouvelleRecherche(Me, e)
    End Sub

    Public Event RechercheTrouve As EventHandler
    Private Sub OnRechercheTrouve(e As EventArgs)
        RaiseEvent RechercheTrouve(Me, e)
    End Sub

    Public Event RechercheNonTrouve As EventHandler
    Private Sub OnRechercheNonTrouve(e As EventArgs)
        RaiseEvent RechercheNonTrouve(Me, e)
    End Sub

    ''' <summary>
    ''' The child's TiersEventArgs instance is passed on unchanged, so outside handlers see and
    ''' share the same object.
    ''' </summary>
    Public Event TiersLoading As EventHandler(Of TiersEventArgs)
    Private Sub OnTiersLoading(e As TiersEventArgs)
        RaiseEvent TiersLoading(Me, e)
    End Sub

    Public Event TiersLoaded As EventHandler
    Private Sub OnTiersLoaded(e As EventArgs)
        RaiseEvent TiersLoaded(Me, e)
    End Sub

    Public Event TiersErased As EventHandler
    Private Sub OnTiersErased(e As EventArgs)
        RaiseEvent TiersErased(Me, e)
    End Sub
#End Region


#Region "Propri�t�s publiques"
    ''' <summary>
    ''' The DefaultValue attributes here only guide designer serialization; the actual value always
    ''' lives in ctlTiers.
    ''' </summary>
    <ComponentModel.Browsable(True)>
    <ComponentModel.Category("Comportement du contr�le")>
    <ComponentModel.DefaultValue(True)>
    <ComponentModel.Bindable(True)>
    Public Property AutoLoadTiers As Boolean
        Get
            Return ctlTiers.AutoLoadTiers
        End Get
        Set(value As Boolean)
            ctlTiers.AutoLoadTiers = value
        End Set
    End Property

    <ComponentModel.Browsable(True)>
    <ComponentModel.Category("Comportement du contr�le")>
    <ComponentModel.Bindable(True)>
    Public ReadOnly Property TypeSelectedTiers As Lordaren.Core.Entities.TypeTiersEnum
        Get
            Return ctlTiers.TypeSelectedTiers
        End Get
    End Property

    <ComponentModel.Browsable(True)>
    <ComponentModel.Category("Comportement du contr�le")>
    <ComponentModel.DefaultValue(99)>
    <ComponentModel.Bindable(True)>
    Public Property AllowedTiers As Lordaren.InterServices.Objets.TiersFilterMode
        Get
            Return ctlTiers.AllowedTiers
        End Get
        Set(value As Lordaren.InterServices.Objets.TiersFilterMode)
            ctlTiers.AllowedTiers = value
        End Set
    End Property

    <ComponentModel.Browsable(True)>
    <ComponentModel.Category("Comportement du contr�le")>
    <ComponentModel.DefaultValue(True)>
    <ComponentModel.Bindable(True)>
    Public Property NumTiersEnabled As Boolean
        Get
            Return ctlTiers.NumTiersEnabled
        End Get
        Set(value As Boolean)
            ctlTiers.NumTiersEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' Shadows hides the inherited MaxLength, so code holding this control through a base-type
    ''' reference reaches the base member, not ctlTiers.
    ''' </summary>
    <ComponentModel.Browsable(True)>
    <ComponentModel.Category("Comportement du contr�le")>
    <ComponentModel.DefaultValue(12)>
    <ComponentModel.Bindable(True)>
    Public Shadows Property MaxLength As Integer
        Get
            Return ctlTiers.MaxLength
        End Get
        Set(value As Integer)
            ctlTiers.MaxLength = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the same ctlTiers value as MaxLength, but offers no setter.
    ''' </summary>
    <ComponentModel.Browsable(True)>
    <ComponentModel.Category("Comportement du contr�le")>
    <ComponentModel.Bindable(True)>
    Public ReadOnly Property CurrentMaxLength As Integer
        Get
            Return ctlTiers.MaxLength
        End Get
    End Property

    Public ReadOnly Property Tiers() As Lordaren.InterServices.Objets.Tiers
        Get
            Return _Tiers
        End Get
    End Property

    Public ReadOnly Property Factures() As Lordaren.Facturation.Objets.VisuFactureCollection
        Get
            ' Created lazily, so Factures is never Nothing, even before the first search.
            If _ColFact Is Nothing Then _ColFact = Lordaren.Facturation.Objets.VisuFactureCollection.NewInstance
            Return _ColFact
        End Get
    End Property

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub


#Region "M�thodes priv�es"
    Private Sub UserControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ctlTiers.Reset()
        ' If this changes the check state, rad_CheckedChanged runs and enables the tiers input
        ' while disabling the invoice inputs.
        rdoTiers.Checked = True
        ctlAnnee.FillAnnees(2000)
    End Sub

    Private Sub Btn_Rechercher_Click(sender As Object, e As EventArgs) Handles Btn_Rechercher.Click
        LancerRecherche()
    End Sub

    Private Sub ctlTiers_Changed(sender As Object, e As EventArgs) Handles ctlTiers.Changed
        ChampsSaisieChanged()
    End Sub

    ''' <summary>
    ''' Keeps _Tiers in step with the child control, so a cleared tiers is not reported as still
    ''' selected.
    ''' </summary>
    Private Sub CctlTiers_TiersErased(sender As Object, e As EventArgs) Handles ctlTiers.TiersErased
        _Tiers = Nothing
        OnTiersErased(e)
    End Sub

    Private Sub ctlTiers_TiersLoaded(sender As Object, e As EventArgs) Handles ctlTiers.TiersLoaded
        _Tiers = ctlTiers.Tiers
        OnTiersLoaded(e)
    End Sub

    Private Sub ctlTiers_TiersLoading(sender As Object, e As TiersEventArgs) Handles ctlTiers.TiersLoading
        OnTiersLoading(e)
    End Sub

    ''' <summary>
    ''' Both radios share this handler, so it runs for the one losing its check and for the one
    ''' gaining it; each run rebuilds the enabled states from the current checks.
    ''' </summary>
    Private Sub rad_CheckedChanged(sender As Object, e As EventArgs) Handles rdoTiers.CheckedChanged, rdoNumFact.CheckedChanged
        ctlTiers.Enabled = rdoTiers.Checked
        txtNumFact.Enabled = rdoNumFact.Checked
        ctlAnnee.ListeEnabled = rdoNumFact.Checked
        ctlOrganisme.Enabled = rdoNumFact.Checked

        If rdoTiers.Checked Then
            ctlTiers.Focus()
            ' Clearing the text raises TextChanged, which revalidates the search button.
            txtNumFact.Text = String.Empty
        End If
        If rdoNumFact.Checked Then
            ctlTiers.Reset()
            txtNumFact.Focus()
        End If
    End Sub

    Private Sub txt_NumFact_Enter(sender As Object, e As EventArgs) Handles txtNumFact.Enter
        txtNumFact.SelectAll()
    End Sub

    Private Sub txt_NumFact_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNumFact.KeyPress
        ' In VB, Not binds looser than =, so each test reduces to IsLetter, IsPunctuation and so
        ' on: 'a' or a space is rejected, while '5' or Backspace still gets through.
        If Not Char.IsLetter(e.KeyChar) = False Or _
            Not Char.IsPunctuation(e.KeyChar) = False Or _
            Not Char.IsSymbol(e.KeyChar) = False Or _
            Not Char.IsWhiteSpace(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub txt_NumFact_TextChanged(sender As Object, e As EventArgs) Handles txtNumFact.TextChanged
        ChampsSaisieChanged()
    End Sub

    ''' <summary>
    ''' With "123" typed in invoice mode, TryParse succeeds and the button turns on; an empty box
    ''' fails and turns it off.
    ''' </summary>
    Private Sub ChampsSaisieChanged()
        Dim Validated As Boolean = False

        If rdoTiers.Checked Then
            Validated = ctlTiers.NumeroTiersComplete
        End If
        If rdoNumFact.Checked Then
            Dim NumFact As Integer
            Validated = Integer.TryParse(txtNumFact.Text, NumFact)
        End If

        Btn_Rechercher.Enabled = Validated
    End Sub
#End Region
    ''' <summary>
    ''' Public, so a parent form can run the same search the button runs.
    ''' </summary>
    Public Sub LancerRecherche()
        If rdoTiers.Checked Then RechercherTiers()
        If rdoNumFact.Checked Then RechercherFacture()
    End Sub

    Private Sub RechercherTiers()
        Me.ParentCursorSetHourglass()
        OnNouvelleRecherche(EventArgs.Empty)

        ' Built before LoadTiers and the Reset that follows a failure, so the message shows the
        ' number as the user typed it.
        Dim Msg As String = "Le tiers <{0}> n'existe pas.".ToFormatInvariant(ctlTiers.FormattedNumeroTiersSaisi)
        ' _Tiers is assigned only in the TiersLoaded and TiersErased handlers, so the check below
        ' relies on LoadTiers raising one of them before it returns.
        ctlTiers.LoadTiers()

        If _Tiers Is Nothing Then
            UserMessage.MessageCritical("Tiers inconnu", Msg)
            ctlTiers.Reset()


            _ColFact = VisuFactureCollection.NewInstance

            OnRechercheNonTrouve(EventArgs.Empty)
        Else

            ' Loads the invoices belonging to the tiers that was found.
            _ColFact = VisuFactureCollection.Load(_Tiers)

            OnRechercheTrouve(EventArgs.Empty)

        End If
        Me.ParentCursorSetDefaut()
        ctlTiers.Focus()
    End Sub

    Private Sub RechercherFacture()
        Me.ParentCursorSetHourglass()
        OnNouvelleRecherche(EventArgs.Empty)

        Dim fact As VisuFacture = Nothing
        ' VB's And does not short-circuit, so all three conditions are evaluated; the invoice is
        ' loaded only when the year, the organisme and a non-blank number are all present.
        If ctlAnnee.Annee IsNot Nothing And ctlOrganisme.Organisme IsNot Nothing And Not String.IsNullOrEmpty(txtNumFact.Text.Trim) Then
            fact = VisuFacture.Load(CShort(txtNumFact.Text), ctlAnnee.Annee.Notation2Chiffres, ctlOrganisme.Organisme)
        End If


        If fact Is Nothing Then
            ' The ?. guards against a missing year, since this branch is also reached when no year
            ' was chosen.
            UserMessage.MessageCritical("Facture non trouv�e", "La facture n�{0} de l'organisme <{1}> pour l'ann�e {2} n'existe pas.", txtNumFact.Text, ctlOrganisme.Organisme, ctlAnnee.Annee?.Notation4Chiffres)
            txtNumFact.Text = String.Empty

            _Tiers = Nothing
            _ColFact = VisuFactureCollection.NewInstance
            OnRechercheNonTrouve(EventArgs.Empty)
        Else
            ' The result lists every invoice of that invoice's tiers, not only the one found;
            ' ctlTiers is not updated and TiersLoaded is not raised.
            _Tiers = fact.Tiers

            _ColFact = VisuFactureCollection.Load(_Tiers)
            OnRechercheTrouve(EventArgs.Empty)
        End If
        ' Restores the cursor set at the start, on both the found and the not-found paths.
        Me.ParentCursorSetDefaut()
        txtNumFact.Focus()
    End Sub
End Class
End Namespace
