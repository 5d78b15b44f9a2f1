' Stand-in for the maker's GallaTor framework, GallaTor.Winforms.KryptonToolkit.Controls: the grid columns DataGridViewIconColumn (an image
' column that also shows Icon values and nothing for empty ones) and DataGridViewEnhancedButtonColumn (buttons that can be hidden per cell).
Namespace GallaTor.Winforms.KryptonToolkit.Controls

    Public Class DataGridViewIconColumn
        Inherits DataGridViewImageColumn

        Public Sub New()
            CellTemplate = New DataGridViewIconCell()
            DefaultCellStyle.NullValue = Nothing
        End Sub

    End Class

    Friend NotInheritable Class DataGridViewIconCell
        Inherits DataGridViewImageCell

        Public Sub New()
            ValueType = GetType(Object)
        End Sub

        Protected Overrides Function GetFormattedValue(value As Object, rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle,
                                                       valueTypeConverter As ComponentModel.TypeConverter, formattedValueTypeConverter As ComponentModel.TypeConverter,
                                                       context As DataGridViewDataErrorContexts) As Object
            If TypeOf value Is Icon Then Return DirectCast(value, Icon).ToBitmap()
            If TypeOf value Is Image Then Return value
            ' No image shows an empty cell (Mono draws its error cross for Nothing).
            Return If(TypeOf cellStyle.NullValue Is Image, cellStyle.NullValue, Aucune)
        End Function

        Private Shared ReadOnly Aucune As New Bitmap(1, 1)

    End Class

    Public Class DataGridViewEnhancedButtonColumn
        Inherits DataGridViewButtonColumn

        Public Sub New()
            CellTemplate = New DataGridViewEnhancedButtonCell()
        End Sub

    End Class

    ''' <summary>A button cell whose button can be hidden: a hidden button leaves a plain cell.</summary>
    Public Class DataGridViewEnhancedButtonCell
        Inherits DataGridViewButtonCell

        Public Property ButtonVisible As Boolean = True

        Public Overrides Function Clone() As Object
            Dim copy = DirectCast(MyBase.Clone(), DataGridViewEnhancedButtonCell)
            copy.ButtonVisible = ButtonVisible
            Return copy
        End Function

        Protected Overrides Sub Paint(graphics As Graphics, clipBounds As Rectangle, cellBounds As Rectangle, rowIndex As Integer,
                                      elementState As DataGridViewElementStates, value As Object, formattedValue As Object, errorText As String,
                                      cellStyle As DataGridViewCellStyle, advancedBorderStyle As DataGridViewAdvancedBorderStyle,
                                      paintParts As DataGridViewPaintParts)
            If Not ButtonVisible Then
                paintParts = paintParts And Not (DataGridViewPaintParts.ContentBackground Or DataGridViewPaintParts.ContentForeground)
            End If
            MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)
        End Sub

    End Class

End Namespace
