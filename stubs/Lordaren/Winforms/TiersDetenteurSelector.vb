' Stand-in for the maker's Lordaren.Winforms.KryptonToolkit TiersDetenteurSelector: the holder chosen
' among those of a tiers (a person's holders, or the tiers sharing its number).
Imports System.ComponentModel
Imports Lordaren.Core.Entities
Imports Lordaren.InterServices.Objets

Namespace Lordaren.Winforms.KryptonToolkit.Controls

    ''' <summary>How the holders are shown.</summary>
    Public Enum CtlDetenteurDisplayMode
        ''' <summary>The name.</summary>
        NomDetenteur = 0
        ''' <summary>The number and the name.</summary>
        NomId = 1
        ''' <summary>The name and the special delivery address.</summary>
        AdresseEtDistributionSpeciale = 2
    End Enum

    ''' <summary>
    ''' Choice of a holder. The list holds the tiers attached to BaseTiers (a person's holders) or,
    ''' when none is attached, the tiers sharing BaseTiers' number. Without BaseTiers, the list is built
    ''' around the selected tiers (the person it is attached to, else itself).
    ''' </summary>
    Public Class TiersDetenteurSelector
        Inherits SelecteurListe

        Private _BaseTiers As Tiers
        Private _DisplayMode As CtlDetenteurDisplayMode

        ''' <summary>The user (or SelectDetenteurActif) chose another holder.</summary>
        Public Event DetenteurChanged As EventHandler
        Public Event SelectedTiersChanged As EventHandler
        Public Event SelectedNumeroTiersChanged As EventHandler
        Public Event BaseTiersChanged As EventHandler

        Public Sub New()
            MyBase.New("Détenteur")
            Liste.FormattingEnabled = True
            AddHandler Liste.Format, AddressOf Liste_Format
        End Sub

        Public Property DisplayMode As CtlDetenteurDisplayMode
            Get
                Return _DisplayMode
            End Get
            Set(value As CtlDetenteurDisplayMode)
                _DisplayMode = value
                Liste.Refresh()
            End Set
        End Property

        Private Sub Liste_Format(sender As Object, e As ListControlConvertEventArgs)
            Dim t = TryCast(e.ListItem, Tiers)
            If t Is Nothing Then Return
            Select Case _DisplayMode
                Case CtlDetenteurDisplayMode.NomId
                    e.Value = t.LibelleTiersComplet
                Case CtlDetenteurDisplayMode.AdresseEtDistributionSpeciale
                    e.Value = t.DenominationTiers & If(t.AdresseDistributionSpeciale Is Nothing, "", " - " & t.AdresseDistributionSpeciale.ToString)
                Case Else
                    e.Value = t.DenominationTiers
            End Select
        End Sub

        <Bindable(True), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property BaseTiers As Tiers
            Get
                Return _BaseTiers
            End Get
            Set(value As Tiers)
                If Object.Equals(value, _BaseTiers) Then Return
                _BaseTiers = value
                Remplir(Detenteurs(value), SelectedTiers)
            End Set
        End Property

        <Bindable(True), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property SelectedTiers As Tiers
            Get
                Return TryCast(Liste.SelectedItem, Tiers)
            End Get
            Set(value As Tiers)
                If IsPushing OrElse Object.Equals(value, SelectedTiers) Then Return
                If value IsNot Nothing AndAlso Not Liste.Items.Contains(value) Then
                    Dim base = If(_BaseTiers, If(value.IdTiersRattachement.HasValue, Tiers.GetTiers(value.IdTiersRattachement.Value.ToString(Globalization.CultureInfo.InvariantCulture)), value))
                    Dim items = Detenteurs(base)
                    If Not items.Contains(value) Then items.Insert(0, value)
                    Remplir(items, value)
                Else
                    Selectionner(value)
                End If
            End Set
        End Property

        <Bindable(True), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property SelectedNumeroTiers As IdentifiantTiers
            Get
                Return SelectedTiers?.NumeroTiers
            End Get
            Set(value As IdentifiantTiers)
                If IsPushing OrElse Object.Equals(value, SelectedNumeroTiers) Then Return
                If value Is Nothing Then
                    Selectionner(Nothing)
                Else
                    SelectedTiers = If(Liste.Items.OfType(Of Tiers).FirstOrDefault(Function(t) t.NumeroTiers.Equals(value)), Tiers.GetTiers(value))
                End If
            End Set
        End Property

        ''' <summary>Selects the first holder active on that day (else the first one), as the user's choice.</summary>
        Public Sub SelectDetenteurActif(jour As DateOnly)
            Dim items = Liste.Items.OfType(Of Tiers).ToList
            Liste.SelectedItem = If(items.FirstOrDefault(Function(t) t.EstActif(jour)), items.FirstOrDefault)
        End Sub

        Private Shared Function Detenteurs(base As Tiers) As List(Of Tiers)
            If base Is Nothing Then Return New List(Of Tiers)
            Dim rattaches = base.GetTiersRattaches
            If rattaches.Count > 0 Then Return rattaches.ToList
            Return TiersCollection.LoadNumTiers(base.NumeroTiers).ToList
        End Function

        Protected Overrides Sub OnSelectionChanged(parCode As Boolean)
            RaiseEvent SelectedTiersChanged(Me, EventArgs.Empty)
            RaiseEvent SelectedNumeroTiersChanged(Me, EventArgs.Empty)
            If parCode Then Return
            PushUserEdit(NameOf(SelectedTiers))
            PushUserEdit(NameOf(SelectedNumeroTiers))
            RaiseEvent DetenteurChanged(Me, EventArgs.Empty)
        End Sub

    End Class

End Namespace
