' Stand-in for the maker's GallaTor framework, GallaTor.Winforms.KryptonToolkit.Controls: MultiSelect, the "select all / none" links shown
' under a list, enabled while the list has elements.
Imports System.ComponentModel

Namespace GallaTor.Winforms.KryptonToolkit.Controls

    Public Class MultiSelect
        Inherits KryptonUserControl

        Private ReadOnly _All As New LinkLabel With {.Text = "Tout sélectionner", .AutoSize = True, .Dock = DockStyle.Left}
        Private ReadOnly _None As New LinkLabel With {.Text = "Tout désélectionner", .AutoSize = True, .Dock = DockStyle.Left}
        Private _LinkedElementsCount As Integer

        Public Event SelectAll As EventHandler
        Public Event SelectNone As EventHandler

        Public Sub New()
            Controls.Add(_None)
            Controls.Add(_All)
            Size = New Size(250, 18)
            AddHandler _All.LinkClicked, Sub(sender, e) RaiseEvent SelectAll(Me, EventArgs.Empty)
            AddHandler _None.LinkClicked, Sub(sender, e) RaiseEvent SelectNone(Me, EventArgs.Empty)
            LinkedElementsCount = 0
        End Sub

        ''' <summary>The number of elements of the list; the links are enabled only when there are some.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property LinkedElementsCount As Integer
            Get
                Return _LinkedElementsCount
            End Get
            Set(value As Integer)
                _LinkedElementsCount = value
                _All.Enabled = value > 0
                _None.Enabled = value > 0
            End Set
        End Property

    End Class

End Namespace
