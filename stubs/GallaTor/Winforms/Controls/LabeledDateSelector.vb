' Stand-in for the maker's GallaTor framework, GallaTor.Winforms.KryptonToolkit.Controls: LabeledDateSelector, a label beside a date picker
' whose date may be empty.
Imports System.ComponentModel

Namespace GallaTor.Winforms.KryptonToolkit.Controls

    Public Class LabeledDateSelector
        Inherits KryptonUserControl

        Private ReadOnly _Picker As New DateTimePicker With {.Dock = DockStyle.Fill, .Format = DateTimePickerFormat.Short}
        Private ReadOnly _Label As New Label With {.AutoSize = True, .Dock = DockStyle.Left, .TextAlign = ContentAlignment.MiddleLeft}
        Private _Value As Date?
        Private _Setting As Boolean
        Private _DateEnabled As Boolean = True
        Private _ReadOnly As Boolean

        Public Event ValueChanged As EventHandler
        Public Event ValueNullableChanged As EventHandler

        Public Sub New()
            Controls.Add(_Picker)
            Controls.Add(_Label)
            Size = New Size(200, 20)
            ShowDate()
            AddHandler _Picker.ValueChanged, AddressOf Picker_ValueChanged
            AddHandler _Picker.KeyDown, AddressOf Picker_KeyDown
        End Sub

        Private Sub Picker_ValueChanged(sender As Object, e As EventArgs)
            If Not _Setting Then ChangeDate(_Picker.Value.Date, True)
        End Sub

        Private Sub Picker_KeyDown(sender As Object, e As KeyEventArgs)
            If ClearOnDeletePressed AndAlso (e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back) AndAlso _Picker.Enabled Then
                ChangeDate(Nothing, True)
                e.Handled = True
            End If
        End Sub

        Private Sub ChangeDate(value As Date?, byUser As Boolean)
            If value.HasValue AndAlso (value.Value <= Date.MinValue OrElse value.Value < DateTimePicker.MinimumDateTime) Then value = Nothing
            If Nullable.Equals(value, _Value) Then
                ShowDate()
                Return
            End If
            _Value = value
            ShowDate()
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
            RaiseEvent ValueNullableChanged(Me, EventArgs.Empty)
            If byUser Then
                PushUserEdit(NameOf(Value))
                PushUserEdit(NameOf(ValueNullable))
            End If
        End Sub

        ''' <summary>Shows the date, or a blank picker when there is none.</summary>
        Private Sub ShowDate()
            _Setting = True
            Try
                If _Value.HasValue Then
                    Dim d = _Value.Value
                    If d < _Picker.MinDate Then d = _Picker.MinDate
                    If d > _Picker.MaxDate Then d = _Picker.MaxDate
                    _Picker.Value = d
                    _Picker.Format = DateTimePickerFormat.Short
                Else
                    _Picker.CustomFormat = " "
                    _Picker.Format = DateTimePickerFormat.Custom
                End If
            Finally
                _Setting = False
            End Try
        End Sub

        Private _Entre As Boolean

        Protected Overrides Sub OnEnter(e As EventArgs)
            _Entre = True
            MyBase.OnEnter(e)
        End Sub

        ''' <summary>Validated is told only when the control is left after being entered (Mono also validates, on closing a form, controls never entered).</summary>
        Protected Overrides Sub OnValidated(e As EventArgs)
            If Not _Entre Then Return
            _Entre = False
            MyBase.OnValidated(e)
        End Sub

        ''' <summary>The date; Date.MinValue when there is none.</summary>
        <Bindable(True), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Value As Date
            Get
                Return If(_Value, Date.MinValue)
            End Get
            Set(value As Date)
                If Not IsPushing Then ChangeDate(value, False)
            End Set
        End Property

        ''' <summary>The date; Nothing when there is none.</summary>
        <Bindable(True), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property ValueNullable As Date?
            Get
                Return _Value
            End Get
            Set(value As Date?)
                If Not IsPushing Then ChangeDate(value, False)
            End Set
        End Property

        ''' <summary>Whether there is a date; unchecking empties it, checking an empty one gives today.</summary>
        <DefaultValue(False)>
        Public Property Checked As Boolean
            Get
                Return _Value.HasValue
            End Get
            Set(value As Boolean)
                If Not value Then
                    ChangeDate(Nothing, False)
                ElseIf Not _Value.HasValue Then
                    ChangeDate(Date.Today, False)
                End If
            End Set
        End Property

        <DefaultValue(True)>
        Public Property ClearOnDeletePressed As Boolean = True

        Public Property MinDate As Date
            Get
                Return _Picker.MinDate
            End Get
            Set(value As Date)
                _Picker.MinDate = value
                ShowDate()
            End Set
        End Property

        Public Property MaxDate As Date
            Get
                Return _Picker.MaxDate
            End Get
            Set(value As Date)
                _Picker.MaxDate = value
                ShowDate()
            End Set
        End Property

        <DefaultValue(True)>
        Public Property DateEnabled As Boolean
            Get
                Return _DateEnabled
            End Get
            Set(value As Boolean)
                _DateEnabled = value
                _Picker.Enabled = _DateEnabled AndAlso Not _ReadOnly
            End Set
        End Property

        <DefaultValue(False)>
        Public Property [ReadOnly] As Boolean
            Get
                Return _ReadOnly
            End Get
            Set(value As Boolean)
                _ReadOnly = value
                _Picker.Enabled = _DateEnabled AndAlso Not _ReadOnly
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

        Public Shadows Function Focus() As Boolean
            Return _Picker.Focus()
        End Function

    End Class

End Namespace
