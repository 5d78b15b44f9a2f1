Imports System.ComponentModel
Imports System.Globalization

Imports Lordaren.Facturation.Objets
Imports Lordaren.InterServices.Objets

Imports GallaTor.Objets.Core
Imports GallaTor.UI.Core
Imports GallaTor.UI.Specialized


Namespace Controls
Partial Friend NotInheritable Class CtlFactureMajPaiement
    Inherits GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl

    ''' <summary>
    ''' Raised after a created or modified payment passes Validate, or after Delete succeeds. The
    ''' args carry the panel's payment and the action done.
    ''' </summary>
    Public Event PaiementUpdated As EventHandler(Of PaiementUpdatedEventArgs)

    Private Sub OnPaiementUpdated(e As PaiementUpdatedEventArgs)
        RaiseEvent PaiementUpdated(Me, e)
    End Sub

#Region "Attributs"
    Private _Paiement As Paiement
    Private _Mode As ModeMajObjet
    Private _Organisme As Organisme
#End Region

#Region "Propriétés"
    Private _ResteAPayer As Decimal
    ''' <summary>
    ''' donne/applique le montant à régler pour la facture encours
    ''' </summary>
    Public Property ResteAPayer As Decimal
        Get
            Return _ResteAPayer
        End Get
        Set(ByVal Value As Decimal)
            ' The New button depends on this amount, so the display is refreshed on every change.
            _ResteAPayer = Value
            MajCtl()
        End Set
    End Property

    Private _CodeFacture As Integer
    ''' <summary>
    ''' donne/applique le code de la facture encours
    ''' </summary>
    Public Property CodeFacture As Integer
        Get
            Return _CodeFacture
        End Get
        Set(ByVal Value As Integer)
            _CodeFacture = Value
        End Set
    End Property


    ''' <summary>
    ''' donne/applique l'organisme sur lequel travailler
    ''' </summary>
    Public Property Organisme As Organisme
        Get
            Return _Organisme
        End Get
        Set(ByVal Value As Organisme)
            _Organisme = Value
            MajCtl()
        End Set
    End Property

    Private _Annule As Boolean
    Public Property Annule As Boolean
        Get
            Return _Annule
        End Get
        Set(ByVal value As Boolean)
            ' A cancelled invoice disables the New button, so the display is refreshed at once.
            _Annule = value
            MajCtl()
        End Set
    End Property
#End Region

#Region "Méthodes publiques"
    ' =============================================================================
    ' Fonction:     New
    ' Description:  Constructeur par defaut
    ' Paramètres:   Aucun
    ' Retour:       Aucun
    ' =============================================================================
    Public Sub New()

        ' Cet appel est requis par le Concepteur de formulaires Windows.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        _Mode = ModeMajObjet.None
    End Sub

    ' =============================================================================
    ' Fonction:     Reset
    ' Description:  Remet le control à zéro
    ' Paramètres:   Aucun
    ' Retour:       Aucun
    ' =============================================================================
    Public Sub Reset()
        ' Binding back to the type keeps the field bindings in place while no payment is shown.
        dBind_Paiement.DataSource = GetType(Paiement)
        _Paiement = Nothing
        cmbTypePaiement.Clear()
        _Mode = ModeMajObjet.None
        MajCtl()
    End Sub

    ''' <summary>
    ''' Initialise le contrôle avec un paiement donné
    ''' </summary>
    ''' <param name="paiement">Le paiement à charger</param>
    Public Function LoadPaiement(paiement As Paiement) As Boolean
        ArgumentNullException.ThrowIfNull(paiement, "paiement")

        ' Without an organisation the payment types cannot be filtered, so the load is refused and
        ' the panel's state is left unchanged.
        If _Organisme Is Nothing Then Return False
        ' The panel binds and edits whatever Copy returns, not the argument itself, so Effacer can
        ' drop the edits without touching the object the caller passed in.
        _Paiement = paiement.Copy()

        LoadComboTypePaiement()

        dBind_Paiement.DataSource = _Paiement
        _Mode = ModeMajObjet.Modification

        MajCtl()
        Return True
    End Function

#End Region

#Region "Méthodes privées"
    ' =============================================================================
    ' Fonction:     LoadComboTypePaiement
    ' Description:  Charge dans le combobox des types de paiement la liste de ceux utilisables
    ' Paramètres:   Aucun 
    ' Retour:		Aucun
    ' =============================================================================
    Private Sub LoadComboTypePaiement()
        Dim listeTypePaiement As New List(Of String)

        If _Paiement Is Nothing Or _Organisme Is Nothing Then
            cmbTypePaiement.Clear()
            Exit Sub
        End If
        'les LibelleRef peu varier selon les organismes et les référentiels disponibles, il faut donc
        'd'abord identifier le type d'organisme car certains types de facture n'existent que dans
        'certains types d'organisme 
        Select Case _Organisme.CodeComptabilite
            ' These organisations offer V and G, while the others offer T and D. A validated
            ' payment is only ever offered B.
            Case "GDS", "GDB", "GDH"
                If _Paiement.HasValidation Then
                    listeTypePaiement.Add("B")   'banque
                Else
                    'autres movens de paiement 
                    listeTypePaiement.Add("C")    'chèque
                    listeTypePaiement.Add("E")    'espèce
                    listeTypePaiement.Add("V")    'virement
                    listeTypePaiement.Add("M")    'mutualité sociale agricole (-)
                    listeTypePaiement.Add("A")    'avoir clients (-)
                    listeTypePaiement.Add("G")    'à gérer (-)
                End If
            Case Else
                If _Paiement.HasValidation Then
                    listeTypePaiement.Add("B")   'banque
                Else
                    'autres movens de paiement 
                    listeTypePaiement.Add("C")    'chèque
                    listeTypePaiement.Add("E")    'espèce
                    listeTypePaiement.Add("T")    'virement
                    listeTypePaiement.Add("M")    'mutualité sociale agricole (-)
                    listeTypePaiement.Add("D")    'diverse (-)
                    listeTypePaiement.Add("A")    'avoir clients (-)
                End If
        End Select
        Dim listeFiltre() As String = listeTypePaiement.ToArray()

        Dim lstTypePaiement As New GallaTor.UI.Specialized.RefDiversComboItemCollection()
        ' Only the FATYPA entries whose codes are in listeFiltre reach the combo, so the list
        ' above is the whole set the user can choose from.
        For Each refTyp As RefFacturationDivers In Lordaren.Facturation.Objets.RefFacturationDiversCollection.Load("FATYPA", listeFiltre)
            lstTypePaiement.Add(refTyp)
        Next

        cmbTypePaiement.Initialize(lstTypePaiement)
    End Sub

    ' =============================================================================
    ' Fonction:     MajCtl
    ' Description:  Met à jour l'affichage du control 
    ' Paramètres:   Aucun 
    ' Retour:		Aucun
    ' =============================================================================
    Private Sub MajCtl()
        ' Both values are the right edge of the validation label, 384 + 138 = 522 in the designer
        ' layout. When the validation fields are hidden, the type combo and the detail box stretch
        ' to that edge.
        Dim dernierPosX_CmbTyp As Integer = Txt_LibTypeValidation.Location.X + Txt_LibTypeValidation.Width
        Dim dernierPosX_Detail As Integer = Txt_LibTypeValidation.Location.X + Txt_LibTypeValidation.Width

        DtPick_DtPaiement.Visible = True
        cmbTypePaiement.Visible = True

        If _Paiement Is Nothing Or _Mode = ModeMajObjet.None Then
            Btn_AjouterArticle.Enabled = False
            Btn_ModifierArticle.Enabled = False
            Btn_SupprimerArticle.Enabled = False
            ' A new payment can be started only while something is still owed and the invoice is
            ' not cancelled.
            Btn_NewArticle.Enabled = (_ResteAPayer > 0) And (Not _Annule)
            Btn_EffacerArticle.Enabled = False
            DtPick_DtValidation.Visible = False
            Txt_LibTypeValidation.Visible = False
            Txt_LibBordereau.Visible = False
            Txt_Detail.TextEnabled = False
            Txt_MontantPaye.TextEnabled = False
            DtPick_DtPaiement.DateEnabled = False
            cmbTypePaiement.ListeEnabled = False
            Lbl_IDPaiement_Tit.Visible = False
            Lbl_IDPaiement.Visible = False
            cmbTypePaiement.Width = dernierPosX_CmbTyp - cmbTypePaiement.Location.X
            Txt_Detail.Width = dernierPosX_Detail - Txt_Detail.Location.X
            Exit Sub
        End If

        ' The ID labels are hidden only by the empty-state branch above, so a payment with no ID
        ' keeps them hidden from the preceding reset.
        If _Paiement.IdPaiement > 0 Then
            Lbl_IDPaiement_Tit.Visible = True
            Lbl_IDPaiement.Visible = True
        End If

        Btn_EffacerArticle.Enabled = True
        Btn_NewArticle.Enabled = False

        Txt_Detail.TextEnabled = True

        ' A validated payment shows the bordereau and the validation date, so both fields stop 2
        ' pixels short of them. In the designer layout the combo becomes 419 - 269 = 150 wide
        ' instead of 253.
        If _Paiement.HasValidation Then
            cmbTypePaiement.Width = (Txt_LibBordereau.Location.X - 2) - cmbTypePaiement.Location.X
            Txt_Detail.Width = (DtPick_DtValidation.Location.X - 2) - Txt_Detail.Location.X
        Else
            cmbTypePaiement.Width = dernierPosX_CmbTyp - cmbTypePaiement.Location.X
            Txt_Detail.Width = dernierPosX_Detail - Txt_Detail.Location.X
        End If

        Txt_MontantPaye.TextEnabled = True

        DtPick_DtPaiement.DateEnabled = True

        DtPick_DtValidation.Visible = _Paiement.HasValidation
        Txt_LibTypeValidation.Visible = _Paiement.HasValidation

        ' A Date compared with Nothing is the default date, so this matches a validated payment
        ' that has no payment date yet. Its date, type and bordereau are then hidden.
        If _Paiement.HasValidation And _Paiement.DatePaiement = Nothing Then
            DtPick_DtPaiement.Visible = False
            cmbTypePaiement.Visible = False
            Txt_LibBordereau.Visible = False
        Else
            DtPick_DtPaiement.Visible = True
            cmbTypePaiement.Visible = True
            Txt_LibBordereau.Visible = True
        End If


        If _Mode = ModeMajObjet.Creation Then
            Btn_AjouterArticle.Enabled = True
            Btn_ModifierArticle.Enabled = False
            Btn_SupprimerArticle.Enabled = False

            ' ReadOnly may still be True from a payment edited before, so creation clears it
            ' explicitly.
            Txt_MontantPaye.ReadOnly = False
            DtPick_DtPaiement.ReadOnly = False
            cmbTypePaiement.ListeEnabled = True
        Else
            Btn_AjouterArticle.Enabled = False
            Btn_ModifierArticle.Enabled = True
            ' Validated or automatically created payments cannot be deleted, and their amount,
            ' date and type are locked. Only the detail stays editable.
            Btn_SupprimerArticle.Enabled = Not _Paiement.HasValidation And Not _Paiement.EstAutomatique

            Txt_MontantPaye.ReadOnly = (_Paiement.HasValidation) Or (_Paiement.EstAutomatique)
            DtPick_DtPaiement.ReadOnly = (_Paiement.HasValidation) Or (_Paiement.EstAutomatique)
            cmbTypePaiement.ListeEnabled = Not _Paiement.HasValidation And Not _Paiement.EstAutomatique
        End If
    End Sub

#End Region

#Region "Evènements"

    ' =============================================================================
    ' Fonction:     Btn_AjouterArticle_Click
    ' Description:  Ajoute le paiement à la collection
    ' Paramètres:   Prend les paramètres par defaut sender et e
    ' Retour:       Aucun
    ' =============================================================================
    Private Sub Btn_AjouterArticle_Click(ByVal sender As Object, ByVal e As EventArgs) _
           Handles Btn_AjouterArticle.Click

        If _Paiement IsNot Nothing Then
            ' Only a creation is checked against the remaining balance. For example, 120,50 €
            ' against 100,00 € still owed shows the warning and keeps the panel in creation mode,
            ' because Exit Sub skips Reset.
            If _Paiement.MontantPaye > _ResteAPayer Then

                UserMessage.MessageWarning("Saisie non valide", "Le montant payé (" & CStr(_Paiement.MontantPaye.ToString("C2", New CultureInfo("fr-FR"))) & ") ne peut être supérieur au montant restant à payer (" & CStr(_ResteAPayer.ToString("C2", New CultureInfo("fr-FR"))) & ") !")
                Exit Sub
            End If

            ' A failed Validate leaves the entry open so the user can correct it. The event is
            ' raised only for a payment that passed.
            If Not _Paiement.Validate() Then Exit Sub

            OnPaiementUpdated(New PaiementUpdatedEventArgs(_Paiement, ActionRealiseSurObjet.Creation))
        End If
        ' Reset also runs when no payment is loaded, which returns the panel to its empty state.
        Reset()

    End Sub

    ' =============================================================================
    ' Fonction:     Btn_ModifierArticle_Click
    ' Description:  Modifie le paiement à la collection
    ' Paramètres:   Prend les paramètres par defaut sender et e
    ' Retour:       Aucun
    ' =============================================================================
    Private Sub Btn_ModifierArticle_Click(ByVal sender As Object, ByVal e As EventArgs) _
          Handles Btn_ModifierArticle.Click

        If _Paiement IsNot Nothing Then
            If Not _Paiement.Validate() Then Exit Sub

            OnPaiementUpdated(New PaiementUpdatedEventArgs(_Paiement, ActionRealiseSurObjet.Modification))
        End If
        Reset()
    End Sub

    ' =============================================================================
    ' Fonction:     Btn_SupprimerArticle_Click
    ' Description:  Supprimer le paiement à la collection
    ' Paramètres:   Prend les paramètres par defaut sender et e
    ' Retour:       Aucun
    ' =============================================================================
    Private Sub Btn_SupprimerArticle_Click(ByVal sender As Object, ByVal e As EventArgs) _
           Handles Btn_SupprimerArticle.Click

        If _Paiement IsNot Nothing Then
            ' If Delete fails, the panel keeps the payment and raises no event.
            If Not _Paiement.Delete() Then Exit Sub

            OnPaiementUpdated(New PaiementUpdatedEventArgs(_Paiement, ActionRealiseSurObjet.Suppression))
        End If
        Reset()
    End Sub

    ' =============================================================================
    ' Fonction:     Btn_NewArticle_Click
    ' Description:  Permet de créer un nouvel paiement vierge
    ' Paramètres:   Prend les paramètres par defaut sender et e
    ' Retour:       Aucun
    ' =============================================================================
    Private Sub Btn_NewArticle_Click(ByVal sender As Object, ByVal e As EventArgs) _
          Handles Btn_NewArticle.Click

        Dim paiement As New Paiement()
        paiement.CodeFacture = Me.CodeFacture
        ' The amount is prefilled with the whole remaining balance, and the check in
        ' Btn_AjouterArticle_Click rejects anything above it.
        paiement.MontantPaye = _ResteAPayer
        paiement.DatePaiement = GallaTor.TimeDateHelpers.DateOnlyHelper.Now
        paiement.EstAutomatique = False

        _Paiement = paiement
        ' This must run after _Paiement is set: it returns early when _Paiement is Nothing, and
        ' HasValidation decides which codes are offered.
        LoadComboTypePaiement()
        dBind_Paiement.DataSource = _Paiement
        ' Selecting the first item gives the new payment a type without the user having to pick
        ' one.
        If cmbTypePaiement.Count > 0 Then cmbTypePaiement.SelectFirstItem()
        Txt_MontantPaye.Focus()
        _Mode = ModeMajObjet.Creation
        MajCtl()
    End Sub

    ' =============================================================================
    ' Fonction:     Btn_EffacerArticle_Click
    ' Description:  Oublie les modifications en cours 
    ' Paramètres:   Prend les paramètres par defaut sender et e
    ' Retour:       Aucun
    ' =============================================================================
    Private Sub Btn_EffacerArticle_Click(ByVal sender As Object, ByVal e As EventArgs) _
         Handles Btn_EffacerArticle.Click

        Reset()
    End Sub

    ' =============================================================================
    ' Fonction:     Textbox_Enter
    ' Description:  Sélectionne le contenu du controle Textbox
    ' Paramètres:   Prend les paramètres par defaut sender et e
    ' Retour:       Aucun
    ' =============================================================================
    Private Sub Textbox_Enter(ByVal sender As Object, ByVal e As EventArgs) _
        Handles Txt_Detail.Enter, Txt_MontantPaye.Enter
        ' Selecting the whole text lets typing replace the prefilled amount instead of adding to
        ' it.
        CType(sender, GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox).SelectAll()
    End Sub


    ' =============================================================================
    ' Fonction:     Txt_MontantPaye_KeyPress
    ' Description:  force un "," à la place d'un point
    ' Paramètres:   Prend les paramètres par defaut sender et e
    ' Retour:		Aucun
    ' =============================================================================
    Private Sub Txt_MontantPaye_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
          Handles Txt_MontantPaye.KeyPress

        ' The amount is bound with the fr-FR "C2" format, whose decimal separator is a comma. A
        ' dot typed for example on the numeric keypad is turned into a comma so the value still
        ' parses.
        If e.KeyChar = CChar(".") Then e.KeyChar = CChar(",")
    End Sub


#End Region
End Class
End Namespace
