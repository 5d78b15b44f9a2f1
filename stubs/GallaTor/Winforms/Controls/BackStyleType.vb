' Stand-in for the maker's GallaTor framework, GallaTor.Winforms.KryptonToolkit.Controls: BackStyleType, the background styles of its controls.
Namespace GallaTor.Winforms.KryptonToolkit.Controls

    ''' <summary>How a control paints its background.</summary>
    Public Enum BackStyleType
        NotSet = 0
        Transparent = 1
        Opaque = 2
        Inherit = 3
        Ignore = 4
        [Default] = 5
        DefaultControl = 6
        Standard = 7
        ControlColor = 8
        ControlBackColor = 9
        Panel = 10
        Container = 11
        SKIN = 12
        Workspace = 13
        Background = 14
        ControlGridBrush = 15
        Editable = 16
        OverrideBackStyle = 17
    End Enum

    Friend Module BackStyles

        ''' <summary>The back colour a style gives; Color.Empty lets the control take its parent's.</summary>
        Friend Function BackColorOf(style As BackStyleType) As Color
            Select Case style
                Case BackStyleType.Transparent
                    Return Color.Transparent
                Case BackStyleType.Opaque, BackStyleType.DefaultControl, BackStyleType.Standard, BackStyleType.ControlColor,
                     BackStyleType.ControlBackColor, BackStyleType.Panel, BackStyleType.Container, BackStyleType.SKIN
                    Return SystemColors.Control
                Case BackStyleType.Workspace
                    Return SystemColors.AppWorkspace
                Case BackStyleType.Background, BackStyleType.Editable
                    Return SystemColors.Window
                Case BackStyleType.ControlGridBrush
                    Return SystemColors.ControlLight
                Case Else
                    Return Color.Empty
            End Select
        End Function

    End Module

End Namespace
