' Stand-in for the Krypton Toolkit: KryptonPanel, KryptonGroup, KryptonGroupBox and KryptonSplitContainer,
' WinForms containers whose child area is a KryptonPanel (.Panel, .Panel1, .Panel2).
Imports System.ComponentModel

Namespace Krypton.Toolkit

    ''' <summary>A Panel.</summary>
    Public Class KryptonPanel
        Inherits Panel
        Implements ISupportInitialize

        Public Property PanelBackStyle As PaletteBackStyle

        Private Sub BeginInitCore() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInitCore() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A bordered container; its controls go in .Panel, which fills it. The border is
    ''' drawn when StateCommon.Border.DrawBorders names any side.</summary>
    Public Class KryptonGroup
        Inherits Panel
        Implements ISupportInitialize

        Public Sub New()
            BorderStyle = BorderStyle.FixedSingle
            Panel = New KryptonPanel() With {.Dock = DockStyle.Fill}
            Controls.Add(Panel)
            StateCommon = New GroupStates(AddressOf ApplyStateCommon)
        End Sub

        Public ReadOnly Property Panel As KryptonPanel

        Public ReadOnly Property StateCommon As GroupStates

        Public Property GroupBackStyle As PaletteBackStyle

        Public Property GroupBorderStyle As PaletteBorderStyle

        Private Sub ApplyStateCommon()
            BorderStyle = If(StateCommon.Border.DrawBorders = 0, BorderStyle.None, BorderStyle.FixedSingle)
        End Sub

        ''' <summary>The child area takes the new size at once, even while the designer holds the layout, so the
        ''' anchors of its controls are measured against their final container.</summary>
        Protected Overrides Sub OnClientSizeChanged(e As EventArgs)
            MyBase.OnClientSizeChanged(e)
            Panel.Bounds = DisplayRectangle
        End Sub

        Private Sub BeginInitCore() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInitCore() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A GroupBox; its controls go in .Panel. Setting Values.Heading or Values.Description
    ''' sets the caption (Text) to the heading, followed by the description when there is one.</summary>
    Public Class KryptonGroupBox
        Inherits GroupBox
        Implements ISupportInitialize

        Public Sub New()
            Values = New HeaderValues(AddressOf ShowCaption)
            Panel = New KryptonPanel() With {.Dock = DockStyle.Fill}
            Controls.Add(Panel)
        End Sub

        Public ReadOnly Property Panel As KryptonPanel

        Public ReadOnly Property Values As HeaderValues

        Public Property CaptionStyle As LabelStyle

        Private Sub ShowCaption()
            Text = If(Values.Description.Length = 0, Values.Heading, Values.Heading & " - " & Values.Description)
        End Sub

        ''' <summary>As KryptonGroup: the child area follows the size at once.</summary>
        Protected Overrides Sub OnClientSizeChanged(e As EventArgs)
            MyBase.OnClientSizeChanged(e)
            Panel.Bounds = DisplayRectangle
        End Sub

        Private Sub BeginInitCore() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInitCore() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A SplitContainer whose Panel1/Panel2 are KryptonPanels filling the two sides.</summary>
    Public Class KryptonSplitContainer
        Inherits SplitContainer
        Implements ISupportInitialize

        Private ReadOnly _panel1 As New KryptonPanel() With {.Dock = DockStyle.Fill}
        Private ReadOnly _panel2 As New KryptonPanel() With {.Dock = DockStyle.Fill}

        Public Sub New()
            MyBase.Panel1.Controls.Add(_panel1)
            MyBase.Panel2.Controls.Add(_panel2)
        End Sub

        Public Shadows ReadOnly Property Panel1 As KryptonPanel
            Get
                Return _panel1
            End Get
        End Property

        Public Shadows ReadOnly Property Panel2 As KryptonPanel
            Get
                Return _panel2
            End Get
        End Property

        Public Property SeparatorStyle As SeparatorStyle

        Private Sub BeginInitCore() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInitCore() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
