' Stand-in for the maker's GallaTor.TimeDateHelpers.DateOnlyHelper.
Namespace GallaTor.TimeDateHelpers

    Public NotInheritable Class DateOnlyHelper

        Private Sub New()
        End Sub

        ''' <summary>Today.</summary>
        Public Shared ReadOnly Property Now As DateOnly
            Get
                Return DateOnly.FromDateTime(Date.Today)
            End Get
        End Property

        ''' <summary>The date in a column of a row read from the database.</summary>
        Public Shared Function FromDB(row As DataRow, column As String) As DateOnly
            Return DateOnly.FromDateTime(Convert.ToDateTime(row(column)))
        End Function

    End Class

End Namespace
