' Stand-in for the maker's GallaTor framework, GallaTor.Winforms.KryptonToolkit.Controls: LabeledTextBox, a label beside a text box.
Imports System.ComponentModel

Namespace GallaTor.Winforms.KryptonToolkit.Controls

    Public Class LabeledTextBox
        Inherits KryptonUserControl

        Private ReadOnly _TextBox As New TextBox With {.Dock = DockStyle.Fill}
        Private ReadOnly _Label As New Label With {.AutoSize = True, .Dock = DockStyle.Left, .TextAlign = ContentAlignment.MiddleLeft}
        Private _Setting As Boolean

        Public Sub New()
            Controls.Add(_TextBox)
            Controls.Add(_Label)
            Size = New Size(200, 20)
            AddHandler _TextBox.TextChanged, AddressOf TextBox_TextChanged
            AddHandler _TextBox.KeyPress, Sub(sender, e) OnKeyPress(e)
            ' Leaving the text box is leaving the control: its Validating handlers run then.
            AddHandler _TextBox.Validating, Sub(sender, e) OnValidating(e)
        End Sub

        Private _Typing As Boolean

        Private Sub TextBox_TextChanged(sender As Object, e As EventArgs)
            ' A binding updated on property change writes what is typed; the bound object's value told back
            ' (formatted) does not replace the text being typed, and a half-typed value that does not read yet
            ' is left for later, as in WinForms (Mono's binding throws).
            _Typing = Not _Setting
            Try
                OnTextChanged(EventArgs.Empty)
            Catch ex As ArgumentException When _Typing
            Finally
                _Typing = False
            End Try
            If Not _Setting Then PushUserEdit(NameOf(Text))
        End Sub

        <Browsable(True), Bindable(True), EditorBrowsable(EditorBrowsableState.Always),
         DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Overrides Property Text As String
            Get
                Return _TextBox.Text
            End Get
            Set(value As String)
                If IsPushing OrElse _Typing OrElse _TextBox.Text = If(value, String.Empty) Then Return
                _Setting = True
                Try
                    _TextBox.Text = value
                Finally
                    _Setting = False
                End Try
            End Set
        End Property

        Public Property LabelText As String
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
        Public Property TextEnabled As Boolean
            Get
                Return _TextBox.Enabled
            End Get
            Set(value As Boolean)
                _TextBox.Enabled = value
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return _TextBox.ReadOnly
            End Get
            Set(value As Boolean)
                _TextBox.ReadOnly = value
            End Set
        End Property

        Public Property MaxLength As Integer
            Get
                Return _TextBox.MaxLength
            End Get
            Set(value As Integer)
                _TextBox.MaxLength = value
            End Set
        End Property

        Public Property Multiline As Boolean
            Get
                Return _TextBox.Multiline
            End Get
            Set(value As Boolean)
                _TextBox.Multiline = value
            End Set
        End Property

        Public Property ScrollBars As ScrollBars
            Get
                Return _TextBox.ScrollBars
            End Get
            Set(value As ScrollBars)
                _TextBox.ScrollBars = value
            End Set
        End Property

        Public Property TextAlign As HorizontalAlignment
            Get
                Return _TextBox.TextAlign
            End Get
            Set(value As HorizontalAlignment)
                _TextBox.TextAlign = value
            End Set
        End Property

        Public Property CharacterCasing As CharacterCasing
            Get
                Return _TextBox.CharacterCasing
            End Get
            Set(value As CharacterCasing)
                _TextBox.CharacterCasing = value
            End Set
        End Property

        Public Property TextBackColor As Color
            Get
                Return _TextBox.BackColor
            End Get
            Set(value As Color)
                _TextBox.BackColor = value
            End Set
        End Property

        Public Sub SelectAll()
            _TextBox.SelectAll()
        End Sub

        Public Shadows Function Focus() As Boolean
            Return _TextBox.Focus()
        End Function

    End Class

End Namespace
