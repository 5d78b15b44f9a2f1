' Stand-in for the maker's Lordaren.Winforms.KryptonToolkit OrganismeSelector: a labelled list of the
' registry's organismes.
Imports System.ComponentModel
Imports Lordaren.InterServices.Objets

Namespace Lordaren.Winforms.KryptonToolkit.Controls

    ''' <summary>How the organismes are shown: short name, or short and long names.</summary>
    Public Enum CtlOrganismeDisplayMode
        NomOnly = 0
        NomOrCode = 0
        SimpleChamps = 0
        Full = 1
        All = 1
        Toujours = 1
    End Enum

    ''' <summary>
    ''' How the list is loaded. The registry here holds only organismes in use, so every mode lists all
    ''' of them.
    ''' </summary>
    Public Enum CtlOrganismeLoadMode
        Chambre = 0
        DirectOrganisme = 1
        AllWhenNull = 2
        LoadComptaOrgasOnly = 3
        NomOrganisme = 4
        OrganismeValide = 5
        SelfOrganismes = 6
        Emetteurs = 7
        None = 8
        Cooperative = 9
        FromDataBase = 10
        Small = 11
        InUseAtDate = 12
        AllowToLoadAndSelectNewOrNonUtilise = 13
        Both = 14
        AutoLoadThis = 15
        AutoSelectDefaultOrg = 16
    End Enum

    ''' <summary>Choice of an organisme.</summary>
    Public Class OrganismeSelector
        Inherits SelecteurListe

        Private _Loaded As Boolean
        Private _DisplayMode As CtlOrganismeDisplayMode

        Public Event OrganismeChanged As EventHandler

        Public Sub New()
            MyBase.New("Organisme")
            Liste.FormattingEnabled = True
            AddHandler Liste.Format, AddressOf Liste_Format
        End Sub

        Public Property DisplayMode As CtlOrganismeDisplayMode
            Get
                Return _DisplayMode
            End Get
            Set(value As CtlOrganismeDisplayMode)
                _DisplayMode = value
                Liste.Refresh()
            End Set
        End Property

        ''' <summary>Which organismes are offered: Chambre, those of the chambre (not the GDS); otherwise all of them.</summary>
        Public Property LoadMode As CtlOrganismeLoadMode = CtlOrganismeLoadMode.AllWhenNull

        Private Sub Liste_Format(sender As Object, e As ListControlConvertEventArgs)
            Dim o = TryCast(e.ListItem, Organisme)
            If o Is Nothing Then Return
            e.Value = If(_DisplayMode = CtlOrganismeDisplayMode.Full, o.LibelleCourt & " - " & o.LibelleLong, o.LibelleCourt)
        End Sub

        Private Sub EnsureLoaded()
            If _Loaded OrElse IsDesignerHosted Then Return
            _Loaded = True
            Dim organismes As IEnumerable(Of Organisme) = OrganismeCollection.GetOrganismeCollection(False)
            If LoadMode = CtlOrganismeLoadMode.Chambre Then organismes = organismes.Where(Function(o) Not o.EstGds)
            Remplir(organismes, Liste.SelectedItem)
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            EnsureLoaded()
            MyBase.OnLoad(e)
        End Sub

        ''' <summary>The chosen organisme, or Nothing.</summary>
        <Bindable(True), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Organisme As Organisme
            Get
                Return TryCast(Liste.SelectedItem, Organisme)
            End Get
            Set(value As Organisme)
                If IsPushing Then Return
                EnsureLoaded()
                If value IsNot Nothing AndAlso Not Liste.Items.Contains(value) Then Liste.Items.Add(value)
                Selectionner(value)
            End Set
        End Property

        Protected Overrides Sub OnSelectionChanged(parCode As Boolean)
            RaiseEvent OrganismeChanged(Me, EventArgs.Empty)
            If Not parCode Then PushUserEdit(NameOf(Organisme))
        End Sub

    End Class

End Namespace
