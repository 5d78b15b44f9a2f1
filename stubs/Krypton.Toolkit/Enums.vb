' Stand-in for the Krypton Toolkit: the palette and style enumerations the program's forms name.
Namespace Krypton.Toolkit

    ''' <summary>Sides of a border that are drawn.</summary>
    <Flags>
    Public Enum PaletteDrawBorders
        Top = 1
        Bottom = 2
        Left = 4
        Right = 8
        All = Top Or Bottom Or Left Or Right
    End Enum

    ''' <summary>Alignment of content relative to its area.</summary>
    Public Enum PaletteRelativeAlign
        Near = 0
        Center = 1
        Far = 2
    End Enum

    ''' <summary>How text too long for its area is cut.</summary>
    Public Enum PaletteTextTrim
        EllipsisCharacter
    End Enum

    ''' <summary>Display style of a label.</summary>
    Public Enum LabelStyle
        NormalControl
        NormalPanel
        AlternateControl
        AlternatePanel
        BoldPanel
        ItalicControl
        ItalicPanel
        TitleControl
        TitlePanel
        GroupBoxCaption
        LabelInformation
        ToolTip
        SuperTip
    End Enum

    ''' <summary>Background style of a panel or group.</summary>
    Public Enum PaletteBackStyle
        PanelAlternate
        PanelStandalone
        ControlGroupBox
    End Enum

    ''' <summary>Border style of a group.</summary>
    Public Enum PaletteBorderStyle
        PanelStandalone
        ControlGroupBox
    End Enum

    ''' <summary>How a two-colour fill is drawn.</summary>
    Public Enum PaletteColorStyle
        SolidTop
    End Enum

    ''' <summary>Look of the separator of a split container.</summary>
    Public Enum SeparatorStyle
        HighProfile
    End Enum

    ''' <summary>A boolean setting.</summary>
    Public Enum InheritBool
        [True]
    End Enum

    ''' <summary>Enabled state of a button spec.</summary>
    Public Enum ButtonEnabled
        [True]
    End Enum

    ''' <summary>Horizontal placement of a context menu against its caller.</summary>
    Public Enum KryptonContextMenuPositionH
        Left
    End Enum

    ''' <summary>Vertical placement of a context menu against its caller.</summary>
    Public Enum KryptonContextMenuPositionV
        Top
    End Enum

End Namespace
