' Stand-in for the maker's GallaTor framework, GallaTor.Winforms.KryptonToolkit.Controls: DataGridView, the WinForms grid with a copy/select
' context menu, a column chooser on its top-left cell, and columns generated from field descriptions.
Imports System.ComponentModel

Namespace GallaTor.Winforms.KryptonToolkit.Controls

    Public Class DataGridView
        Inherits System.Windows.Forms.DataGridView

        ''' <summary>Marks the columns GenerateColumns added.</summary>
        Private Shared ReadOnly GeneratedTag As New Object
        Private ReadOnly _ContextMenu As New ContextMenuStrip
        Private ReadOnly _ColumnsMenu As New ContextMenuStrip

        Public Sub New()
            _ContextMenu.Items.Add("Copier", Nothing, Sub(sender, e) CopySelection())
            _ContextMenu.Items.Add("Tout sélectionner", Nothing, Sub(sender, e) SelectAll())
        End Sub

        ''' <summary>No copy/select menu on a right click.</summary>
        <DefaultValue(False)>
        Public Property DisableContextMenu As Boolean

        ''' <summary>No column chooser on a click of the top-left cell.</summary>
        <DefaultValue(False)>
        Public Property DisableTopLeftMenu As Boolean

        Private Sub CopySelection()
            If GetCellCount(DataGridViewElementStates.Selected) = 0 Then Return
            Dim content = GetClipboardContent()
            If content IsNot Nothing Then Clipboard.SetDataObject(content)
        End Sub

        ''' <summary>A function key pressed while a cell is edited is told to the grid's KeyDown (Mono's editing
        ''' control keeps it, and a grid in EditOnEnter mode is always editing). A key the grid itself hands on to its
        ''' list editor is not: the grid tells it to its KeyDown after.</summary>
        Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
            Const WM_KEYDOWN As Integer = &H100
            Dim key = CType(CInt(m.WParam) And Keys.KeyCode, Keys)
            If m.Msg = WM_KEYDOWN AndAlso EditingControl IsNot Nothing AndAlso Not _OwnKey AndAlso key >= Keys.F1 AndAlso key <= Keys.F24 Then
                Dim e As New KeyEventArgs(key Or ModifierKeys)
                OnKeyDown(e)
                If e.Handled Then Return True
            End If
            Return MyBase.ProcessKeyPreview(m)
        End Function

        ''' <summary>F4 not taken by KeyDown opens or closes the choices of the list cell being edited, as the Windows list
        ''' does (Mono's does not).</summary>
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            Dim combo = TryCast(EditingControl, ComboBox)
            If e.KeyCode <> Keys.F4 OrElse e.Handled OrElse combo Is Nothing Then Return
            combo.DroppedDown = Not combo.DroppedDown
            e.Handled = True
        End Sub

        Private _OwnKey As Boolean

        Protected Overrides Function ProcessKeyEventArgs(ByRef m As Message) As Boolean
            _OwnKey = True
            Try
                Return MyBase.ProcessKeyEventArgs(m)
            Finally
                _OwnKey = False
            End Try
        End Function

        Protected Overrides Sub OnCellMouseClick(e As DataGridViewCellMouseEventArgs)
            MyBase.OnCellMouseClick(e)
            Dim where = PointToClient(Cursor.Position)
            If e.RowIndex = -1 AndAlso e.ColumnIndex = -1 AndAlso Not DisableTopLeftMenu Then
                _ColumnsMenu.Items.Clear()
                For Each col As DataGridViewColumn In Columns
                    Dim c = col
                    Dim item As New ToolStripMenuItem(If(String.IsNullOrEmpty(c.HeaderText), c.Name, c.HeaderText)) With {.Checked = c.Visible, .CheckOnClick = True}
                    AddHandler item.CheckedChanged, Sub(sender, args) c.Visible = DirectCast(sender, ToolStripMenuItem).Checked
                    _ColumnsMenu.Items.Add(item)
                Next
                _ColumnsMenu.Show(Me, where)
            ElseIf e.Button = MouseButtons.Right AndAlso Not DisableContextMenu AndAlso ContextMenuStrip Is Nothing Then
                _ContextMenu.Show(Me, where)
            End If
        End Sub

        ''' <summary>A date never set (DateOnly or Date MinValue: no date, as the date selectors show it) is shown blank.</summary>
        Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
            MyBase.OnCellFormatting(e)
            If (TypeOf e.Value Is DateOnly AndAlso DirectCast(e.Value, DateOnly) = DateOnly.MinValue) OrElse
               (TypeOf e.Value Is Date AndAlso DirectCast(e.Value, Date) = Date.MinValue) Then
                e.Value = String.Empty
                e.FormattingApplied = True
            End If
            ' A list column shows the DisplayMember of the choice whose ValueMember is the cell's value (Mono shows the value).
            Dim choice = ComboChoice(e.ColumnIndex, e.Value, True)
            If choice IsNot Nothing Then
                e.Value = ComboMember(choice, DirectCast(Columns(e.ColumnIndex), DataGridViewComboBoxColumn).DisplayMember)
                e.FormattingApplied = True
            End If
        End Sub

        ' Mono's list cells (DataGridViewComboBoxColumn bound to a list, with ValueMember and DisplayMember) open their
        ' editor on the first choice and write the chosen DisplayMember to the row. As in .NET, the editor opens on the
        ' cell's choice and the row gets the choice's ValueMember.

        ''' <summary>The choice of the list column at columnIndex whose ValueMember (or DisplayMember) is value.</summary>
        Private Function ComboChoice(columnIndex As Integer, value As Object, byValue As Boolean) As Object
            Dim col = If(columnIndex >= 0 AndAlso columnIndex < Columns.Count, TryCast(Columns(columnIndex), DataGridViewComboBoxColumn), Nothing)
            Dim list = If(col Is Nothing, Nothing, TryCast(col.DataSource, IList))
            If list Is Nothing OrElse value Is Nothing OrElse String.IsNullOrEmpty(col.ValueMember) OrElse String.IsNullOrEmpty(col.DisplayMember) Then Return Nothing
            Dim member = If(byValue, col.ValueMember, col.DisplayMember)
            Return list.Cast(Of Object).FirstOrDefault(Function(x) Object.Equals(ComboMember(x, member), value))
        End Function

        Private Shared Function ComboMember(item As Object, member As String) As Object
            Return TypeDescriptor.GetProperties(item).Find(member, True)?.GetValue(item)
        End Function

        Protected Overrides Sub OnEditingControlShowing(e As DataGridViewEditingControlShowingEventArgs)
            MyBase.OnEditingControlShowing(e)
            Dim combo = TryCast(e.Control, ComboBox)
            If combo IsNot Nothing AndAlso CurrentCell IsNot Nothing AndAlso ComboChoice(CurrentCell.ColumnIndex, CurrentCell.Value, True) IsNot Nothing Then
                combo.SelectedValue = CurrentCell.Value
            End If
        End Sub

        Protected Overrides Sub OnCellValueChanged(e As DataGridViewCellEventArgs)
            If e.RowIndex >= 0 AndAlso ComboChoice(e.ColumnIndex, Rows(e.RowIndex).Cells(e.ColumnIndex).Value, True) Is Nothing Then
                Dim choice = ComboChoice(e.ColumnIndex, Rows(e.RowIndex).Cells(e.ColumnIndex).Value, False)
                If choice IsNot Nothing Then
                    ' Setting the value raises this again, with the ValueMember.
                    Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ComboMember(choice, DirectCast(Columns(e.ColumnIndex), DataGridViewComboBoxColumn).ValueMember)
                    Return
                End If
            End If
            MyBase.OnCellValueChanged(e)
        End Sub

        Private Shared ReadOnly RaiseCurrentChanged As Reflection.MethodInfo = GetType(BindingSource).GetMethod("OnCurrentChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Private _Source As BindingSource
        Private _SourceHadCurrent As Boolean

        Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
            MyBase.OnDataSourceChanged(e)
            If _Source IsNot Nothing Then
                RemoveHandler _Source.PositionChanged, AddressOf Source_PositionChanged
                RemoveHandler _Source.CurrentChanged, AddressOf Source_CurrentChanged
                RemoveHandler _Source.ListChanged, AddressOf Source_ListChanged
            End If
            _Source = TryCast(DataSource, BindingSource)
            If _Source IsNot Nothing Then
                _SourceHadCurrent = _Source.Position <> -1
                AddHandler _Source.PositionChanged, AddressOf Source_PositionChanged
                AddHandler _Source.CurrentChanged, AddressOf Source_CurrentChanged
                AddHandler _Source.ListChanged, AddressOf Source_ListChanged
            End If
        End Sub

        Private Sub Source_CurrentChanged(sender As Object, e As EventArgs)
            _SourceHadCurrent = _Source.Position <> -1
        End Sub

        ''' <summary>The bound list emptied: Mono tells only the position, .NET tells the current item too; it is told here.</summary>
        Private Sub Source_PositionChanged(sender As Object, e As EventArgs)
            If _Source.Position = -1 AndAlso _SourceHadCurrent AndAlso RaiseCurrentChanged IsNot Nothing Then RaiseCurrentChanged.Invoke(_Source, {EventArgs.Empty})
        End Sub

        ''' <summary>
        ''' A click that toggles a check box cell: .NET marks the current cell dirty and raises CurrentCellDirtyStateChanged
        ''' (where screens commit the check at once); Mono never does (its NotifyCurrentCellDirty only redraws). It is raised here.
        ''' </summary>
        Protected Overrides Sub OnCellContentClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellContentClick(e)
            Dim cell = TryCast(CurrentCell, DataGridViewCheckBoxCell)
            If cell IsNot Nothing AndAlso cell.EditingCellValueChanged Then OnCurrentCellDirtyStateChanged(EventArgs.Empty)
        End Sub

        Private _Rebinding As Boolean

        ''' <summary>
        ''' A BindingSource given a list of another type (after none): .NET maps the columns to the new list's properties,
        ''' Mono leaves the columns it could not map before unbound, their cells empty. The grid is bound again to map the
        ''' generated columns (those GenerateColumns made before there was a list).
        ''' </summary>
        Private Sub Source_ListChanged(sender As Object, e As ListChangedEventArgs)
            ' The row being edited changed: its editor shows the new value, as .NET does (Mono's keeps the old one,
            ' written back when the cell is left). A check box cell edits in place, with no editor to refresh.
            If e.ListChangedType = ListChangedType.ItemChanged AndAlso IsCurrentCellInEditMode AndAlso EditingControl IsNot Nothing AndAlso e.NewIndex = CurrentCellAddress.Y Then RefreshEdit()
            If e.ListChangedType <> ListChangedType.Reset OrElse _Rebinding OrElse _Source Is Nothing Then Return
            Dim props = _Source.GetItemProperties(Nothing)
            If Not Columns.Cast(Of DataGridViewColumn).Any(Function(c) c.Tag Is GeneratedTag AndAlso Not c.IsDataBound AndAlso props.Find(c.DataPropertyName, True) IsNot Nothing) Then Return
            _Rebinding = True
            Try
                Dim source = DataSource
                DataSource = Nothing
                DataSource = source
            Finally
                _Rebinding = False
            End Try
        End Sub

        Private Shared ReadOnly ListPosition As Reflection.FieldInfo = GetType(CurrencyManager).GetField("listposition", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

        ''' <summary>
        ''' A bound list replaced by a shorter one: Mono redraws the rows at the list's old position, past the new
        ''' list's end, and fails. The rows are cleared first: the position is then brought within the new list, as
        ''' .NET does.
        ''' </summary>
        Protected Overrides Sub OnRowsRemoved(e As DataGridViewRowsRemovedEventArgs)
            MyBase.OnRowsRemoved(e)
            If DataSource Is Nothing OrElse BindingContext Is Nothing OrElse ListPosition Is Nothing Then Return
            Dim cm = TryCast(BindingContext(DataSource, DataMember), CurrencyManager)
            If cm IsNot Nothing AndAlso cm.Position >= cm.Count Then ListPosition.SetValue(cm, cm.Count - 1)
        End Sub

        ''' <summary>Adds one column per field (DataColumn: name, caption, type, read-only): a check box column for Boolean fields, a text column otherwise.</summary>
        Public Sub GenerateColumns(fields As IEnumerable)
            For Each field As DataColumn In fields
                Dim col As DataGridViewColumn = If(field.DataType Is GetType(Boolean), New DataGridViewCheckBoxColumn(), New DataGridViewTextBoxColumn())
                col.Name = field.ColumnName
                col.DataPropertyName = field.ColumnName
                col.HeaderText = field.Caption
                col.ReadOnly = field.ReadOnly
                col.ValueType = field.DataType
                col.Tag = GeneratedTag
                Columns.Add(col)
            Next
        End Sub

        ''' <summary>Removes the generated columns, or every column when all is set.</summary>
        Public Sub ClearGeneratedColumns(all As Boolean)
            For i = Columns.Count - 1 To 0 Step -1
                If all OrElse Columns(i).Tag Is GeneratedTag Then Columns.RemoveAt(i)
            Next
        End Sub

    End Class

End Namespace
