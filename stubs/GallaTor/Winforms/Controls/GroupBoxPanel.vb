' Stand-in for the maker's GallaTor framework, GallaTor.Winforms.KryptonToolkit.Controls: GroupBoxPanel, a Krypton group box with a caption
' (heading and description) around a panel that holds its controls.
Imports System.ComponentModel

Namespace GallaTor.Winforms.KryptonToolkit.Controls

    Public Class GroupBoxPanel
        Inherits Krypton.Toolkit.KryptonGroupBox
        Implements ISupportInitialize

        Private _BackStyleType As BackStyleType
        Private _CaptionStyle As Krypton.Toolkit.LabelStyle

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        <DefaultValue(BackStyleType.NotSet)>
        Public Property BackStyleType As BackStyleType
            Get
                Return _BackStyleType
            End Get
            Set(value As BackStyleType)
                _BackStyleType = value
                BackStyles.Apply(Me, value)
            End Set
        End Property

        ''' <summary>The caption's look: bold for titles and group-box captions, italic for the italic styles.</summary>
        Public Shadows Property CaptionStyle As Krypton.Toolkit.LabelStyle
            Get
                Return _CaptionStyle
            End Get
            Set(value As Krypton.Toolkit.LabelStyle)
                _CaptionStyle = value
                Dim name = value.ToString()
                Dim style = If(name.StartsWith("Title", StringComparison.Ordinal) OrElse name = "GroupBoxCaption", FontStyle.Bold,
                               If(name.StartsWith("Italic", StringComparison.Ordinal), FontStyle.Italic, FontStyle.Regular))
                Panel.Font = New Font(Panel.Font, FontStyle.Regular)
                MyBase.Font = New Font(Font, style)
            End Set
        End Property

        ''' <summary>The inner panel takes the new size at once, even while the designer holds the layout, so the
        ''' anchors of its controls are measured against their final container.</summary>
        Protected Overrides Sub OnClientSizeChanged(e As EventArgs)
            MyBase.OnClientSizeChanged(e)
            If Panel IsNot Nothing Then Panel.Bounds = DisplayRectangle
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            SuspendLayout()
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ResumeLayout(True)
        End Sub

    End Class

End Namespace
