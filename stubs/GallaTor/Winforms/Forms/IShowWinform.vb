' Stand-in for the maker's GallaTor framework, GallaTor.Winforms.KryptonToolkit: IShowWinform, a screen another screen opens as a dialog.
Imports System.Windows.Forms
Imports GallaTor.Winforms.Core

Namespace GallaTor.Winforms.KryptonToolkit

    ''' <summary>A screen that can be opened modally at a given place; disposed by its opener (<c>Using</c>).</summary>
    Public Interface IShowWinform
        Inherits IDisposable

        ''' <summary>Places the screen as <paramref name="position"/> says, then shows it modally over <paramref name="owner"/>.</summary>
        Function ShowDialog(position As InitialFormPosition, owner As IWin32Window) As DialogResult

    End Interface

End Namespace
