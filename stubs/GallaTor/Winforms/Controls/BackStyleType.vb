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

        ''' <summary>Gives the control the back colour of the style; NotSet, Ignore and OverrideBackStyle leave it as set.</summary>
        Friend Sub Apply(target As Control, style As BackStyleType)
            Select Case style
                Case BackStyleType.NotSet, BackStyleType.Ignore, BackStyleType.OverrideBackStyle
                Case BackStyleType.Transparent
                    target.BackColor = Color.Transparent
                Case BackStyleType.Inherit, BackStyleType.Default
                    target.BackColor = Color.Empty
                Case BackStyleType.Workspace
                    target.BackColor = SystemColors.AppWorkspace
                Case BackStyleType.Background, BackStyleType.Editable
                    target.BackColor = SystemColors.Window
                Case BackStyleType.ControlGridBrush
                    target.BackColor = SystemColors.ControlLight
                Case Else
                    target.BackColor = SystemColors.Control
            End Select
        End Sub

    End Module

End Namespace
