' Stand-in for the Krypton Toolkit: KryptonContextMenu and its items (KryptonContextMenuItemBase,
' KryptonContextMenuItems, KryptonContextMenuItem, KryptonContextMenuSeparator, KryptonContextMenuHeading),
' shown through a WinForms ContextMenuStrip built from the items.
Imports System.ComponentModel

Namespace Krypton.Toolkit

    ''' <summary>A context menu: Show builds a ContextMenuStrip from Items and opens it.</summary>
    Public Class KryptonContextMenu
        Inherits Component

        Private _strip As ContextMenuStrip

        Public ReadOnly Property Items As New KryptonContextMenuCollection()

        ''' <summary>Opens the menu at the top-left corner of <paramref name="caller"/> when it is a
        ''' control, else at the mouse position.</summary>
        Public Sub Show(caller As Object, horizontal As KryptonContextMenuPositionH, vertical As KryptonContextMenuPositionV)
            If _strip IsNot Nothing Then _strip.Dispose()
            _strip = New ContextMenuStrip()
            For Each item In Items
                item.AddTo(_strip.Items)
            Next
            Dim control = TryCast(caller, Control)
            If control IsNot Nothing Then
                _strip.Show(control, Point.Empty)
            Else
                _strip.Show(Cursor.Position)
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _strip IsNot Nothing Then
                _strip.Dispose()
                _strip = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>The items of a menu or of a KryptonContextMenuItems.</summary>
    Public Class KryptonContextMenuCollection
        Inherits System.Collections.ObjectModel.Collection(Of KryptonContextMenuItemBase)

        Public Sub AddRange(items As KryptonContextMenuItemBase())
            For Each entry In items
                Add(entry)
            Next
        End Sub
    End Class

    ''' <summary>Base of every menu entry.</summary>
    Public MustInherit Class KryptonContextMenuItemBase
        Inherits Component

        Public Property Text As String = String.Empty

        ''' <summary>Adds the strip items that show this entry.</summary>
        Friend MustOverride Sub AddTo(target As ToolStripItemCollection)
    End Class

    ''' <summary>A group of entries, shown in place.</summary>
    Public Class KryptonContextMenuItems
        Inherits KryptonContextMenuItemBase

        Public ReadOnly Property Items As New KryptonContextMenuCollection()

        Friend Overrides Sub AddTo(target As ToolStripItemCollection)
            For Each item In Items
                item.AddTo(target)
            Next
        End Sub
    End Class

    ''' <summary>A clickable entry: a click raises Click, then the Execute of its KryptonCommand.</summary>
    Public Class KryptonContextMenuItem
        Inherits KryptonContextMenuItemBase

        Public Event Click As EventHandler

        Public Property Image As Image

        Public Property KryptonCommand As KryptonCommand

        ''' <summary>Does what a click on the entry does.</summary>
        Public Sub PerformClick()
            RaiseEvent Click(Me, EventArgs.Empty)
            If KryptonCommand IsNot Nothing Then KryptonCommand.PerformExecute()
        End Sub

        Friend Overrides Sub AddTo(target As ToolStripItemCollection)
            Dim entry As New ToolStripMenuItem(Text, Image)
            AddHandler entry.Click, Sub(sender, e) PerformClick()
            target.Add(entry)
        End Sub
    End Class

    ''' <summary>A separator line.</summary>
    Public Class KryptonContextMenuSeparator
        Inherits KryptonContextMenuItemBase

        Friend Overrides Sub AddTo(target As ToolStripItemCollection)
            target.Add(New ToolStripSeparator())
        End Sub
    End Class

    ''' <summary>A bold heading line; ExtraText follows the text.</summary>
    Public Class KryptonContextMenuHeading
        Inherits KryptonContextMenuItemBase

        Public Property ExtraText As String = String.Empty

        Friend Overrides Sub AddTo(target As ToolStripItemCollection)
            Dim caption = If(String.IsNullOrEmpty(ExtraText), Text, Text & " " & ExtraText)
            Dim heading As New ToolStripLabel(caption)
            heading.Font = New Font(heading.Font, FontStyle.Bold)
            target.Add(heading)
        End Sub
    End Class

    ''' <summary>A command shared by menu entries: PerformExecute raises Execute.</summary>
    Public Class KryptonCommand
        Inherits Component

        Public Event Execute As EventHandler

        Public Property Text As String = String.Empty

        Public Property ImageSmall As Image

        Public Sub PerformExecute()
            RaiseEvent Execute(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace
