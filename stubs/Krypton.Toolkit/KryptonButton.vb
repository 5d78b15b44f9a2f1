' Stand-in for the Krypton Toolkit: KryptonButton, a WinForms Button with Values and StateCommon.
Namespace Krypton.Toolkit

    ''' <summary>A Button. Values.Text/Image are its Text/Image; StateCommon alignments move them.</summary>
    Public Class KryptonButton
        Inherits Button

        Public Sub New()
            TextImageRelation = TextImageRelation.ImageBeforeText
            Values = New ButtonValues(Me)
            StateCommon = New ButtonStates(AddressOf ApplyStateCommon)
        End Sub

        Public ReadOnly Property Values As ButtonValues

        Public ReadOnly Property StateCommon As ButtonStates

        Private Sub ApplyStateCommon()
            Dim content = StateCommon.Content
            If content.ShortText.TextHSet.HasValue Then
                TextAlign = Alignment.Combine(TextAlign, content.ShortText.TextHSet, Nothing)
            End If
            If content.Image.ImageHSet.HasValue Then
                ImageAlign = Alignment.Combine(ImageAlign, content.Image.ImageHSet, Nothing)
            End If
        End Sub
    End Class

End Namespace
