' Stand-in for the Krypton Toolkit: the KryptonDataGridView column and cell types the forms use, as
' WinForms DataGridView columns and cells.
Namespace Krypton.Toolkit

    ''' <summary>A DataGridViewTextBoxColumn.</summary>
    Public Class KryptonDataGridViewTextBoxColumn
        Inherits DataGridViewTextBoxColumn
    End Class

    ''' <summary>A date column: its cells are KryptonDataGridViewDateTimePickerCell, edited as text
    ''' and shown with the column's DefaultCellStyle.Format. The picker settings are kept as set.</summary>
    Public Class KryptonDataGridViewDateTimePickerColumn
        Inherits DataGridViewColumn

        Public Sub New()
            MyBase.New(New KryptonDataGridViewDateTimePickerCell())
        End Sub

        Public Property AutoShift As Boolean

        Public Property CalendarTodayDate As Date = Date.Today

        Public Property Checked As Boolean

        Public Property CustomNullText As String = String.Empty

        Public Property Format As DateTimePickerFormat = DateTimePickerFormat.Long
    End Class

    ''' <summary>A cell of KryptonDataGridViewDateTimePickerColumn.</summary>
    Public Class KryptonDataGridViewDateTimePickerCell
        Inherits DataGridViewTextBoxCell
    End Class

End Namespace
