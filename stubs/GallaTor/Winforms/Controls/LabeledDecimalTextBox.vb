' Stand-in for the maker's GallaTor framework, GallaTor.Winforms.KryptonToolkit.Controls: LabeledDecimalTextBox, a label beside a DecimalTextBox.
Imports System.ComponentModel

Namespace GallaTor.Winforms.KryptonToolkit.Controls

    Public Class LabeledDecimalTextBox
        Inherits KryptonUserControl

        Private ReadOnly _TextBox As New DecimalTextBox With {.Dock = DockStyle.Fill}
        Private ReadOnly _Label As New Label With {.AutoSize = True, .Dock = DockStyle.Left, .TextAlign = ContentAlignment.MiddleLeft}
        Private _Setting As Boolean

        Public Event ValueChanged As EventHandler

        Public Sub New()
            Controls.Add(_TextBox)
            Controls.Add(_Label)
            Size = New Size(200, 20)
            AddHandler _TextBox.ValueChanged, AddressOf TextBox_ValueChanged
            AddHandler _TextBox.TextChanged, AddressOf TextBox_TextChanged
        End Sub

        Private Sub TextBox_ValueChanged(sender As Object, e As EventArgs)
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
            If Not _Setting Then PushUserEdit(NameOf(Value))
        End Sub

        Private Sub TextBox_TextChanged(sender As Object, e As EventArgs)
            OnTextChanged(EventArgs.Empty)
            If Not _Setting Then PushUserEdit(NameOf(Text))
        End Sub

        <Bindable(True), DefaultValue(GetType(Decimal), "0")>
        Public Property Value As Decimal
            Get
                Return _TextBox.Value
            End Get
            Set(value As Decimal)
                If IsPushing Then Return
                _Setting = True
                Try
                    _TextBox.Value = value
                Finally
                    _Setting = False
                End Try
            End Set
        End Property

        <Browsable(True), Bindable(True), EditorBrowsable(EditorBrowsableState.Always),
         DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Overrides Property Text As String
            Get
                Return _TextBox.Text
            End Get
            Set(value As String)
                If IsPushing OrElse _TextBox.Text = If(value, String.Empty) Then Return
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
        Public Property TextEnabled As Boolean
            Get
                Return _TextBox.TextEnabled
            End Get
            Set(value As Boolean)
                _TextBox.TextEnabled = value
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

        <DefaultValue(False)>
        Public Property ShowZero As Boolean
            Get
                Return _TextBox.ShowZero
            End Get
            Set(value As Boolean)
                _TextBox.ShowZero = value
            End Set
        End Property

        <DefaultValue(2)>
        Public Property MaximumDecimales As Integer
            Get
                Return _TextBox.MaximumDecimales
            End Get
            Set(value As Integer)
                _TextBox.MaximumDecimales = value
            End Set
        End Property

        Public Property MaximumValue As Decimal
            Get
                Return _TextBox.MaximumValue
            End Get
            Set(value As Decimal)
                _TextBox.MaximumValue = value
            End Set
        End Property

        Public Property MinimumValue As Decimal
            Get
                Return _TextBox.MinimumValue
            End Get
            Set(value As Decimal)
                _TextBox.MinimumValue = value
            End Set
        End Property

        Public Property TextColor As Color
            Get
                Return _TextBox.TextColor
            End Get
            Set(value As Color)
                _TextBox.TextColor = value
            End Set
        End Property

        Public Property ContentBackColor As Color
            Get
                Return _TextBox.ContentBackColor
            End Get
            Set(value As Color)
                _TextBox.ContentBackColor = value
            End Set
        End Property

        Public Property ErrorContentBackColor As Color
            Get
                Return _TextBox.ErrorContentBackColor
            End Get
            Set(value As Color)
                _TextBox.ErrorContentBackColor = value
            End Set
        End Property

        Public Property ErrorTextColor As Color
            Get
                Return _TextBox.ErrorTextColor
            End Get
            Set(value As Color)
                _TextBox.ErrorTextColor = value
            End Set
        End Property

    End Class

End Namespace
