' Stand-in for the maker's Lordaren.Winforms.KryptonToolkit controls: what the list selectors
' (organisme, holder, département) share — a title beside a drop-down list.
Imports System.ComponentModel

Namespace Lordaren.Winforms.KryptonToolkit.Controls

    ''' <summary>A title beside a drop-down list; tells apart the choices made by the user from those made by code.</summary>
    Public MustInherit Class SelecteurListe
        Inherits GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl

        Protected ReadOnly Liste As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Fill}
        Private ReadOnly _Label As New Label With {.Dock = DockStyle.Left, .Width = 80, .TextAlign = ContentAlignment.MiddleLeft}
        Private _ParCode As Integer

        Protected Sub New(titre As String)
            Controls.Add(Liste)
            Controls.Add(_Label)
            _Label.Text = titre
            Height = 22
            AddHandler Liste.SelectedIndexChanged, Sub(sender, e) OnSelectionChanged(_ParCode > 0)
        End Sub

        ''' <summary>The list's selection changed, by code (parCode) or by the user.</summary>
        Protected MustOverride Sub OnSelectionChanged(parCode As Boolean)

        ''' <summary>Selects that item (or none) without it counting as the user's choice.</summary>
        Protected Sub Selectionner(item As Object)
            _ParCode += 1
            Try
                Liste.SelectedIndex = If(item Is Nothing, -1, Liste.Items.IndexOf(item))
            Finally
                _ParCode -= 1
            End Try
        End Sub

        ''' <summary>Replaces the items, then selects that one (or none), by code.</summary>
        Protected Sub Remplir(items As IEnumerable, selection As Object)
            _ParCode += 1
            Try
                Liste.BeginUpdate()
                Liste.Items.Clear()
                For Each i In items
                    Liste.Items.Add(i)
                Next
                Liste.EndUpdate()
                Selectionner(selection)
            Finally
                _ParCode -= 1
            End Try
        End Sub

        <Category("Apparence")>
        Public Property Titre As String
            Get
                Return _Label.Text
            End Get
            Set(value As String)
                _Label.Text = value
            End Set
        End Property

        <DefaultValue(True)>
        Public Property ShowLabel As Boolean
            Get
                Return _Label.Visible
            End Get
            Set(value As Boolean)
                _Label.Visible = value
            End Set
        End Property

        <DefaultValue(True)>
        Public Property ListeEnabled As Boolean
            Get
                Return Liste.Enabled
            End Get
            Set(value As Boolean)
                Liste.Enabled = value
            End Set
        End Property

    End Class

End Namespace
