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
        Private WithEvents _Liste As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Fill}
        Private _Loaded As Boolean

        Public Event OrganismeChanged As EventHandler

        Public Sub New()
            Controls.Add(_Liste)
            Controls.Add(_Label)
            Height = 22
        End Sub

        Public Property DisplayMode As CtlOrganismeDisplayMode
        Public Property LoadMode As CtlOrganismeLoadMode

        Private Sub EnsureLoaded()
            If _Loaded Then Return
            _Loaded = True
            _Liste.Items.AddRange(OrganismeCollection.GetOrganismeCollection(False).ToArray)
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
