' Stand-in for the maker's GallaTor framework, GallaTor.Winforms.KryptonToolkit.Controls: DecimalTextBox, a text box holding a decimal number
' within bounds, shown in error colours while the text is not a valid number.
Imports System.ComponentModel
Imports System.Globalization

Namespace GallaTor.Winforms.KryptonToolkit.Controls

    Public Class DecimalTextBox
        Inherits TextBox

        Private _Value As Decimal
        Private _ShowZero As Boolean
        Private _MaximumDecimales As Integer = 2
        Private _TextColor As Color = Color.Empty
        Private _ContentBackColor As Color = Color.Empty
        Private _ErrorContentBackColor As Color = Color.LightSalmon
        Private _ErrorTextColor As Color = Color.Red
        Private _InError As Boolean
        Private _Formatting As Boolean

        Public Event ValueChanged As EventHandler

        <Bindable(True), DefaultValue(GetType(Decimal), "0")>
        Public Property Value As Decimal
            Get
                Return _Value
            End Get
            Set(value As Decimal)
                SetValue(value)
                ShowValue()
            End Set
        End Property

        Private Sub SetValue(value As Decimal)
            If value = _Value Then Return
            _Value = value
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub ShowValue()
            _Formatting = True
            Try
                Text = If(_Value = 0 AndAlso Not _ShowZero, String.Empty,
                          _Value.ToString(If(_MaximumDecimales > 0, "0." & New String("#"c, _MaximumDecimales), "0"), CultureInfo.CurrentCulture))
            Finally
                _Formatting = False
            End Try
            SetError(False)
        End Sub

        ''' <summary>Reads the typed text: a valid number within bounds becomes the value, anything else shows the error colours.</summary>
        Protected Overrides Sub OnTextChanged(e As EventArgs)
            If Not _Formatting Then
                Dim parsed As Decimal
                Dim sep = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Dim typed = Text.Trim().Replace(".", sep).Replace(",", sep)
                If typed.Length = 0 Then
                    SetError(False)
                    SetValue(0)
                ElseIf Decimal.TryParse(typed, NumberStyles.Number, CultureInfo.CurrentCulture, parsed) AndAlso
                       parsed >= MinimumValue AndAlso parsed <= MaximumValue AndAlso
                       (_MaximumDecimales < 0 OrElse Decimal.Round(parsed, _MaximumDecimales) = parsed) Then
                    SetError(False)
                    SetValue(parsed)
                Else
                    SetError(True)
                End If
            End If
            MyBase.OnTextChanged(e)
        End Sub

        Private Sub SetError(inError As Boolean)
            _InError = inError
            BackColor = If(inError, _ErrorContentBackColor, _ContentBackColor)
            ForeColor = If(inError, _ErrorTextColor, _TextColor)
        End Sub

        <DefaultValue(False)>
        Public Property ShowZero As Boolean
            Get
                Return _ShowZero
            End Get
            Set(value As Boolean)
                _ShowZero = value
                If Not _InError Then ShowValue()
            End Set
        End Property

        <DefaultValue(2)>
        Public Property MaximumDecimales As Integer
            Get
                Return _MaximumDecimales
            End Get
            Set(value As Integer)
                _MaximumDecimales = value
            End Set
        End Property

        Public Property MaximumValue As Decimal = Decimal.MaxValue
        Public Property MinimumValue As Decimal = Decimal.MinValue

        <DefaultValue(True)>
        Public Property TextEnabled As Boolean
            Get
                Return Enabled
            End Get
            Set(value As Boolean)
                Enabled = value
            End Set
        End Property

        Public Property TextColor As Color
            Get
                Return _TextColor
            End Get
            Set(value As Color)
                _TextColor = value
                SetError(_InError)
            End Set
        End Property

        Public Property ContentBackColor As Color
            Get
                Return _ContentBackColor
            End Get
            Set(value As Color)
                _ContentBackColor = value
                SetError(_InError)
            End Set
        End Property

        Public Property ErrorContentBackColor As Color
            Get
                Return _ErrorContentBackColor
            End Get
            Set(value As Color)
                _ErrorContentBackColor = value
                SetError(_InError)
            End Set
        End Property

        Public Property ErrorTextColor As Color
            Get
                Return _ErrorTextColor
            End Get
            Set(value As Color)
                _ErrorTextColor = value
                SetError(_InError)
            End Set
        End Property

    End Class

End Namespace
