' Stand-in for the maker's Lordaren.Winforms.KryptonToolkit TiersSelector and ExtendedTiersSelector: a
' tiers of the registry chosen by typing its number.
Imports System.ComponentModel
Imports Lordaren.Core.Entities
Imports Lordaren.InterServices.Objets

Namespace Lordaren.Winforms.KryptonToolkit.Controls

    ''' <summary>The tiers a selector found (Nothing while loading, or when it was erased).</summary>
    Public Class TiersEventArgs
        Inherits EventArgs

        Public Sub New(tiers As Tiers)
            Me.Tiers = tiers
        End Sub

        Public ReadOnly Property Tiers As Tiers

    End Class

    ''' <summary>
    ''' A tiers chosen by its number: the number typed, then the name of the tiers found. The tiers is
    ''' looked up (among those AllowedTiers admits) by LoadTiers, or as soon as the number is complete
    ''' when AutoLoadTiers is set.
    ''' </summary>
    Public Class TiersSelector
        Inherits GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl

        Private ReadOnly _Label As New Label With {.Text = "Tiers", .Dock = DockStyle.Left, .Width = 50, .TextAlign = ContentAlignment.MiddleLeft}
        Private ReadOnly _Numero As New TextBox With {.Dock = DockStyle.Left, .Width = 90, .MaxLength = 12}
        Private ReadOnly _Nom As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft, .AutoEllipsis = True}
        Private _Tiers As Tiers
        Private _ParCode As Boolean

        ''' <summary>The typed number changed.</summary>
        Public Event Changed As EventHandler
        Public Event NumeroTiersChanged As EventHandler
        Public Event TiersLoading As EventHandler(Of TiersEventArgs)
        Public Event TiersLoaded As EventHandler(Of TiersEventArgs)
        Public Event TiersErased As EventHandler(Of TiersEventArgs)

        Public Sub New()
            Controls.Add(_Nom)
            Controls.Add(_Numero)
            Controls.Add(_Label)
            Height = 22
            AddHandler _Numero.TextChanged, AddressOf Numero_TextChanged
            AddHandler _Numero.KeyDown, AddressOf Numero_KeyDown
        End Sub

        <DefaultValue(True)>
        Public Property AutoLoadTiers As Boolean = True

        <DefaultValue(TiersFilterMode.Tous)>
        Public Property AllowedTiers As TiersFilterMode = TiersFilterMode.Tous

        <DefaultValue(12)>
        Public Shadows Property MaxLength As Integer
            Get
                Return _Numero.MaxLength
            End Get
            Set(value As Integer)
                _Numero.MaxLength = value
            End Set
        End Property

        <DefaultValue(True)>
        Public Property NumTiersEnabled As Boolean
            Get
                Return _Numero.Enabled
            End Get
            Set(value As Boolean)
                _Numero.Enabled = value
            End Set
        End Property

        ''' <summary>The tiers found, or Nothing.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Tiers As Tiers
            Get
                Return _Tiers
            End Get
        End Property

        ''' <summary>The number of the tiers found, or Nothing; set, it shows that tiers.</summary>
        <Bindable(True), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property NumeroTiers As IdentifiantTiers
            Get
                Return _Tiers?.NumeroTiers
            End Get
            Set(value As IdentifiantTiers)
                If IsPushing OrElse Object.Equals(value, NumeroTiers) Then Return
                Afficher(If(value Is Nothing, Nothing, Global.Lordaren.InterServices.Objets.Tiers.GetTiers(value)), If(value?.Numero, String.Empty))
            End Set
        End Property

        Public ReadOnly Property TypeSelectedTiers As TypeTiersEnum
            Get
                Return If(_Tiers Is Nothing, TypeTiersEnum.Inconnu, _Tiers.TypeTiers)
            End Get
        End Property

        ''' <summary>The typed number is a complete registry number.</summary>
        Public ReadOnly Property NumeroTiersComplete As Boolean
            Get
                Return IdentifiantTiers.EstNumeroComplet(_Numero.Text.Trim)
            End Get
        End Property

        Public ReadOnly Property FormattedNumeroTiersSaisi As String
            Get
                Return IdentifiantTiers.Formater(_Numero.Text.Trim)
            End Get
        End Property

        Public Shadows Function Focus() As Boolean
            Return _Numero.Focus()
        End Function

        ''' <summary>Looks up the tiers of the typed number: TiersLoaded when found, TiersErased otherwise.</summary>
        Public Sub LoadTiers()
            RaiseEvent TiersLoading(Me, New TiersEventArgs(Nothing))
            Dim t = If(NumeroTiersComplete, Global.Lordaren.InterServices.Objets.Tiers.GetTiers(_Numero.Text.Trim, AllowedTiers), Nothing)
            Afficher(t, _Numero.Text)
            RaiseEvent NumeroTiersChanged(Me, EventArgs.Empty)
            PushUserEdit(NameOf(NumeroTiers))
            If t Is Nothing Then
                RaiseEvent TiersErased(Me, New TiersEventArgs(Nothing))
            Else
                RaiseEvent TiersLoaded(Me, New TiersEventArgs(t))
            End If
        End Sub

        ''' <summary>Empties the number; TiersErased when a tiers was shown.</summary>
        Public Sub Reset()
            Dim had = _Tiers IsNot Nothing
            Afficher(Nothing, String.Empty)
            If had Then RaiseEvent TiersErased(Me, New TiersEventArgs(Nothing))
        End Sub

        Private Sub Afficher(t As Tiers, numero As String)
            _Tiers = t
            _Nom.Text = If(t Is Nothing, String.Empty, t.DenominationTiers)
            _ParCode = True
            Try
                _Numero.Text = numero
            Finally
                _ParCode = False
            End Try
        End Sub

        Private Sub Numero_TextChanged(sender As Object, e As EventArgs)
            If _ParCode Then Return
            RaiseEvent Changed(Me, EventArgs.Empty)
            If AutoLoadTiers AndAlso NumeroTiersComplete Then
                LoadTiers()
            ElseIf _Tiers IsNot Nothing AndAlso _Tiers.Numero <> _Numero.Text.Trim Then
                ' The number no longer names the tiers shown.
                _Tiers = Nothing
                _Nom.Text = String.Empty
                RaiseEvent NumeroTiersChanged(Me, EventArgs.Empty)
                PushUserEdit(NameOf(NumeroTiers))
                RaiseEvent TiersErased(Me, New TiersEventArgs(Nothing))
            End If
        End Sub

        Private Sub Numero_KeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode = Keys.Enter AndAlso NumeroTiersComplete Then
                e.SuppressKeyPress = True
                LoadTiers()
            End If
        End Sub

    End Class

    ''' <summary>
    ''' A tiers chosen by its number, searched with a button (or Enter, or as soon as the number is
    ''' complete when AutoLoadTiers is set), with the tiers' address shown below.
    ''' </summary>
    Public Class ExtendedTiersSelector
        Inherits GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl

        Private WithEvents _Selecteur As New TiersSelector With {.Dock = DockStyle.Fill}
        Private WithEvents _Rechercher As New Button With {.Text = "Rechercher", .Dock = DockStyle.Right, .Width = 90}
        Private ReadOnly _Adresse As New Label With {.Dock = DockStyle.Bottom, .Height = 80}

        Public Event NouvelleRecherche As EventHandler
        Public Event RechercheTrouve As EventHandler
        Public Event RechercheNonTrouve As EventHandler

        Public Sub New()
            Dim ligne As New Panel With {.Dock = DockStyle.Top, .Height = 24}
            ligne.Controls.Add(_Selecteur)
            ligne.Controls.Add(_Rechercher)
            Controls.Add(_Adresse)
            Controls.Add(ligne)
            Height = 106
        End Sub

        <DefaultValue(True)>
        Public Property AutoLoadTiers As Boolean
            Get
                Return _Selecteur.AutoLoadTiers
            End Get
            Set(value As Boolean)
                _Selecteur.AutoLoadTiers = value
            End Set
        End Property

        <DefaultValue(TiersFilterMode.Tous)>
        Public Property AllowedTiers As TiersFilterMode
            Get
                Return _Selecteur.AllowedTiers
            End Get
            Set(value As TiersFilterMode)
                _Selecteur.AllowedTiers = value
            End Set
        End Property

        <Browsable(False)>
        Public ReadOnly Property Tiers As Tiers
            Get
                Return _Selecteur.Tiers
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property NumeroTiers As IdentifiantTiers
            Get
                Return _Selecteur.NumeroTiers
            End Get
        End Property

        Private Sub _Rechercher_Click(sender As Object, e As EventArgs) Handles _Rechercher.Click
            _Selecteur.LoadTiers()
        End Sub

        Private Sub _Selecteur_TiersLoading(sender As Object, e As TiersEventArgs) Handles _Selecteur.TiersLoading
            RaiseEvent NouvelleRecherche(Me, EventArgs.Empty)
        End Sub

        Private Sub _Selecteur_TiersLoaded(sender As Object, e As TiersEventArgs) Handles _Selecteur.TiersLoaded
            _Adresse.Text = e.Tiers.AdresseCompleteAvecPaysTelFaxFormatted
            RaiseEvent RechercheTrouve(Me, EventArgs.Empty)
        End Sub

        Private Sub _Selecteur_TiersErased(sender As Object, e As TiersEventArgs) Handles _Selecteur.TiersErased
            _Adresse.Text = String.Empty
            RaiseEvent RechercheNonTrouve(Me, EventArgs.Empty)
        End Sub

    End Class

End Namespace
