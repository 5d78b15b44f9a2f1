' Extends ICommandeExtractor with a CellFormatting hook that receives the grid, the column name,
' the cell value and the formatting event arguments.
Imports Lordaren.Facturation.Winforms.KryptonToolkit
Namespace Global.Lordaren.Facturation.Process.Extractions
Public Interface IWinformsCommandeExtractor
    Inherits ICommandeExtractor

    Sub CellFormatting(ByVal datagrid As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView, ByVal columnName As String, ByVal value As Object, ByVal e As DataGridViewCellFormattingEventArgs)

End Interface
End Namespace
