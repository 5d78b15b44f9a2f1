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

        ''' <summary>A missing date (Date.MinValue, DateOnly.MinValue) shows as an empty cell.</summary>
        Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
            If (TypeOf e.Value Is Date AndAlso CDate(e.Value) = Date.MinValue) OrElse (TypeOf e.Value Is DateOnly AndAlso DirectCast(e.Value, DateOnly) = DateOnly.MinValue) Then
                e.Value = String.Empty
                e.FormattingApplied = True
            End If
            MyBase.OnCellFormatting(e)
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
