' Stand-in for the maker's GallaTor framework, GallaTor.Winforms.KryptonToolkit.Controls: LabeledComboBox, a title beside a drop-down list
' of combo items (GallaTor.UI.Specialized); its value is the selected item's key.
Imports System.ComponentModel
Imports GallaTor.UI.Specialized

Namespace GallaTor.Winforms.KryptonToolkit.Controls

    Public Class LabeledComboBox
        Inherits KryptonUserControl

        Private ReadOnly _ComboBox As New ComboBox With {.Dock = DockStyle.Fill, .DropDownStyle = ComboBoxStyle.DropDownList}
        Private ReadOnly _Label As New Label With {.AutoSize = True, .Dock = DockStyle.Left, .TextAlign = ContentAlignment.MiddleLeft}
        Private _Internal As Boolean
        Private _Filling As Boolean
        Private _LastValue As Object
        ''' <summary>The value last asked for, selected again when the items are replaced.</summary>
        Private _WantedValue As Object

        ''' <summary>The selection changed (by the user or by code).</summary>
        Public Event ValueChanged As EventHandler
        ''' <summary>SelectedValue changed; what a binding on SelectedValue listens to.</summary>
        Public Event SelectedValueChanged As EventHandler

        Public Sub New()
            Controls.Add(_ComboBox)
            Controls.Add(_Label)
            Size = New Size(200, 21)
            AddHandler _ComboBox.SelectedIndexChanged, AddressOf ComboBox_SelectedIndexChanged
        End Sub

        Private Sub ComboBox_SelectedIndexChanged(sender As Object, e As EventArgs)
            If _Filling Then Return
            Dim value = SelectedValue
            If BindingConversions.SameValue(value, _LastValue) Then Return
            _LastValue = value
            If Not _Internal Then _WantedValue = value
            ' The bound object is written first, so a ValueChanged handler reads the new value from it.
            ' A selection emptied by code (unknown value, items replaced) is not written back to the bound object.
            If Not _Internal OrElse value IsNot Nothing Then RaiseEvent SelectedValueChanged(Me, EventArgs.Empty)
            If Not _Internal Then PushUserEdit(NameOf(SelectedValue))
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub SelectIndex(index As Integer)
            _Internal = True
            Try
                _ComboBox.SelectedIndex = index
            Finally
                _Internal = False
            End Try
        End Sub

        Private Function IndexOfValue(value As Object) As Integer
            For i = 0 To _ComboBox.Items.Count - 1
                If BindingConversions.SameValue(DirectCast(_ComboBox.Items(i), ComboItem).Value, value) Then Return i
            Next
            Return -1
        End Function

        ''' <summary>Fills the list with items and selects selectedValue (or the value asked for before; with none, the first item).</summary>
        Public Sub Initialize(items As IEnumerable(Of ComboItem), Optional selectedValue As Object = Nothing)
            If selectedValue IsNot Nothing Then _WantedValue = selectedValue
            _Filling = True
            _Internal = True
            Try
                _ComboBox.BeginUpdate()
                _ComboBox.Items.Clear()
                For Each item In items
                    _ComboBox.Items.Add(item)
                Next
                _ComboBox.EndUpdate()
                Dim index = IndexOfValue(_WantedValue)
                ' With no value asked, the list starts on its first item, as a list filled from its data source does.
                If index = -1 AndAlso _WantedValue Is Nothing AndAlso _ComboBox.Items.Count > 0 Then index = 0
                _ComboBox.SelectedIndex = index
                _Filling = False
                ComboBox_SelectedIndexChanged(Me, EventArgs.Empty)
            Finally
                _Filling = False
                _Internal = False
            End Try
        End Sub

        ''' <summary>Empties the list.</summary>
        Public Sub Clear()
            Initialize(New ComboItem() {})
        End Sub

        Public Sub SelectFirstItem()
            If _ComboBox.Items.Count > 0 Then
                _WantedValue = DirectCast(_ComboBox.Items(0), ComboItem).Value
                SelectIndex(0)
                ' The screen's own choice is written to the bound object as WinForms does on the next EndEdit
                ' (which Mono's binding manager does not pull).
                PushUserEdit(NameOf(SelectedValue))
            End If
        End Sub

        ''' <summary>Reads the bound value again from the data source.</summary>
        Public Shadows Sub ResetBindings()
            For Each b As Binding In DataBindings
                b.ReadValue()
            Next
        End Sub

        <Browsable(False)>
        Public ReadOnly Property Count As Integer
            Get
                Return _ComboBox.Items.Count
            End Get
        End Property

        ''' <summary>The key of the selected item; setting it selects the item with that key (none if absent).</summary>
        <Bindable(True), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property SelectedValue As Object
            Get
                Return TryCast(_ComboBox.SelectedItem, ComboItem)?.Value
            End Get
            Set(value As Object)
                If IsPushing Then Return
                _WantedValue = value
                SelectIndex(IndexOfValue(value))
            End Set
        End Property

        ''' <summary>The object behind the selected item.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property SelectedModel As Object
            Get
                Return TryCast(_ComboBox.SelectedItem, ComboItem)?.Model
            End Get
        End Property

        Public Function GiveSelectedModel(Of T)() As T
            Dim model = SelectedModel
            If TypeOf model Is T Then Return DirectCast(model, T)
            Return Nothing
        End Function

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
                Return _ComboBox.Enabled
            End Get
            Set(value As Boolean)
                _ComboBox.Enabled = value
            End Set
        End Property

        Public Shadows Function Focus() As Boolean
            Return _ComboBox.Focus()
        End Function

    End Class

End Namespace
