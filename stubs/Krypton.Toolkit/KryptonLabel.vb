' Stand-in for the Krypton Toolkit: KryptonLabel, KryptonLinkLabel and KryptonWrapLabel as WinForms Labels.
Namespace Krypton.Toolkit

    ''' <summary>A Label sized to its text. Values.Text/Image are its Text/Image; StateCommon.ShortText
    ''' gives its colour, font, alignment and ellipsis.</summary>
    Public Class KryptonLabel
        Inherits Label

        Public Sub New()
            AutoSize = True
            ImageAlign = ContentAlignment.MiddleLeft
            Values = New LabelValues(Me)
            StateCommon = New LabelStates(AddressOf ApplyStateCommon)
        End Sub

        Public ReadOnly Property Values As LabelValues

        Public ReadOnly Property StateCommon As LabelStates

        Public Property LabelStyle As LabelStyle

        Private Sub ApplyStateCommon()
            Dim t = StateCommon.ShortText
            If t.Color1 <> Color.Empty Then ForeColor = t.Color1
            If t.Font IsNot Nothing Then Font = t.Font
            If t.TextHSet.HasValue OrElse t.TextVSet.HasValue Then
                TextAlign = Alignment.Combine(TextAlign, t.TextHSet, t.TextVSet)
            End If
            If t.TrimSet.HasValue Then AutoEllipsis = (t.TrimSet.Value = PaletteTextTrim.EllipsisCharacter)
        End Sub
    End Class

    ''' <summary>A KryptonLabel drawn as a link; a click raises LinkClicked.</summary>
    Public Class KryptonLinkLabel
        Inherits KryptonLabel

        Public Event LinkClicked As EventHandler

        Public Sub New()
            Cursor = Cursors.Hand
            ForeColor = Color.Blue
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            RaiseEvent LinkClicked(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A Label whose text wraps within its width.</summary>
    Public Class KryptonWrapLabel
        Inherits Label

        Public Sub New()
            StateCommon = New WrapLabelStates(Me)
        End Sub

        Public ReadOnly Property StateCommon As WrapLabelStates

        Public Property LabelStyle As LabelStyle
    End Class

End Namespace
