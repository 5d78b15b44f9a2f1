' Stand-in for the maker's Lordaren.Winforms.KryptonToolkit OrganismeSelector: a labelled list of the
' registry's organismes.
Imports Lordaren.InterServices.Objets

Namespace Lordaren.Winforms.KryptonToolkit.Controls

    Public Enum CtlOrganismeDisplayMode
        Toujours
        NomOrCode
        SimpleChamps
    End Enum

    Public Enum CtlOrganismeLoadMode
        Chambre
        DirectOrganisme
        AllWhenNull
    End Enum

    ''' <summary>Choice of an organisme.</summary>
    Public Class OrganismeSelector
        Inherits GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl

        Private ReadOnly _Label As New Label With {.Text = "Organisme", .Dock = DockStyle.Left, .Width = 80, .TextAlign = ContentAlignment.MiddleLeft}
        Private WithEvents _Liste As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Fill, .FormattingEnabled = True}
        Private _Loaded As Boolean

        Public Event OrganismeChanged As EventHandler

        Public Sub New()
            Controls.Add(_Liste)
            Controls.Add(_Label)
            Height = 22
        End Sub

        ''' <summary>How each organisme is shown: Toujours, its code and its name; otherwise its short name.</summary>
        Public Property DisplayMode As CtlOrganismeDisplayMode = CtlOrganismeDisplayMode.SimpleChamps

        ''' <summary>Which organismes are offered: Chambre, those of the chambre (not the GDS); otherwise all of them.</summary>
        Public Property LoadMode As CtlOrganismeLoadMode = CtlOrganismeLoadMode.AllWhenNull

        Private Sub EnsureLoaded()
            If _Loaded Then Return
            _Loaded = True
            Dim organismes As IEnumerable(Of Organisme) = OrganismeCollection.GetOrganismeCollection(False)
            If LoadMode = CtlOrganismeLoadMode.Chambre Then organismes = organismes.Where(Function(o) Not o.EstGds)
            _Liste.Items.AddRange(organismes.ToArray)
        End Sub

        Private Sub _Liste_Format(sender As Object, e As ListControlConvertEventArgs) Handles _Liste.Format
            Dim o = TryCast(e.ListItem, Organisme)
            If o IsNot Nothing AndAlso DisplayMode = CtlOrganismeDisplayMode.Toujours Then e.Value = o.IdOrganisme & " - " & o.Libelle
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            EnsureLoaded()
            MyBase.OnLoad(e)
        End Sub

        ''' <summary>The chosen organisme, or Nothing.</summary>
        Public Property Organisme As Organisme
            Get
                Return TryCast(_Liste.SelectedItem, Organisme)
            End Get
            Set(value As Organisme)
                EnsureLoaded()
                _Liste.SelectedIndex = If(value Is Nothing, -1, _Liste.Items.IndexOf(value))
            End Set
        End Property

        Private Sub _Liste_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _Liste.SelectedIndexChanged
            RaiseEvent OrganismeChanged(Me, EventArgs.Empty)
        End Sub

    End Class

End Namespace
