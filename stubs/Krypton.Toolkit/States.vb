' Stand-in for the Krypton Toolkit: the StateCommon objects (text, image, border, header back colours)
' the forms set. Values with a visible meaning are passed to the owning control through a callback;
' the others are kept as set.
Namespace Krypton.Toolkit

    ''' <summary>Text settings (StateCommon.ShortText, ...Content.ShortText).</summary>
    Public Class StateText
        Private ReadOnly _changed As Action
        Private _color1 As Color = Color.Empty
        Private _font As Font
        Private _textH As PaletteRelativeAlign?
        Private _textV As PaletteRelativeAlign?
        Private _trim As PaletteTextTrim?

        Friend Sub New(changed As Action)
            _changed = changed
        End Sub

        Public Property Color1 As Color
            Get
                Return _color1
            End Get
            Set(value As Color)
                _color1 = value
                _changed()
            End Set
        End Property

        ''' <summary>
        ''' Color2, ColorStyle, MultiLine and MultiLineH are only stored: setting them fires no
        ''' change callback, unlike Krypton, where changing a state value repaints the control.
        ''' </summary>
        Public Property Color2 As Color = Color.Empty

        Public Property ColorStyle As PaletteColorStyle

        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(value As Font)
                _font = value
                _changed()
            End Set
        End Property

        Public Property MultiLine As InheritBool

        Public Property MultiLineH As PaletteRelativeAlign

        Public Property TextH As PaletteRelativeAlign
            Get
                ' Unset, TextH reads as Near here, unlike Krypton, where an unset alignment reads
                ' as Inherit.
                Return _textH.GetValueOrDefault(PaletteRelativeAlign.Near)
            End Get
            Set(value As PaletteRelativeAlign)
                _textH = value
                _changed()
            End Set
        End Property

        Public Property TextV As PaletteRelativeAlign
            Get
                ' Unset, TextV reads as Center here rather than Krypton's Inherit.
                Return _textV.GetValueOrDefault(PaletteRelativeAlign.Center)
            End Get
            Set(value As PaletteRelativeAlign)
                _textV = value
                _changed()
            End Set
        End Property

        Public Property Trim As PaletteTextTrim
            Get
                Return _trim.GetValueOrDefault()
            End Get
            Set(value As PaletteTextTrim)
                _trim = value
                _changed()
            End Set
        End Property

        Friend ReadOnly Property TextHSet As PaletteRelativeAlign?
            Get
                Return _textH
            End Get
        End Property

        Friend ReadOnly Property TextVSet As PaletteRelativeAlign?
            Get
                Return _textV
            End Get
        End Property

        Friend ReadOnly Property TrimSet As PaletteTextTrim?
            Get
                Return _trim
            End Get
        End Property
    End Class

    ''' <summary>Image settings (StateCommon.Content.Image).</summary>
    Public Class StateImage
        Private ReadOnly _changed As Action
        Private _imageH As PaletteRelativeAlign?

        Friend Sub New(changed As Action)
            _changed = changed
        End Sub

        Public Property ImageH As PaletteRelativeAlign
            Get
                ' Unset, ImageH reads as Center here rather than Krypton's Inherit.
                Return _imageH.GetValueOrDefault(PaletteRelativeAlign.Center)
            End Get
            Set(value As PaletteRelativeAlign)
                _imageH = value
                _changed()
            End Set
        End Property

        Friend ReadOnly Property ImageHSet As PaletteRelativeAlign?
            Get
                Return _imageH
            End Get
        End Property
    End Class

    ''' <summary>Content settings: text and image.</summary>
    Public Class StateContent
        Friend Sub New(changed As Action)
            ShortText = New StateText(changed)
            Image = New StateImage(changed)
        End Sub

        Public ReadOnly Property ShortText As StateText
        Public ReadOnly Property Image As StateImage
    End Class

    ''' <summary>Border settings (StateCommon.Border).</summary>
    Public Class StateBorder
        Private ReadOnly _changed As Action
        ''' <summary>
        ''' Borders default to All here, unlike Krypton, whose DrawBorders defaults to Inherit.
        ''' </summary>
        Private _drawBorders As PaletteDrawBorders = PaletteDrawBorders.All

        Friend Sub New(changed As Action)
            _changed = changed
        End Sub

        Public Property DrawBorders As PaletteDrawBorders
            Get
                Return _drawBorders
            End Get
            Set(value As PaletteDrawBorders)
                _drawBorders = value
                _changed()
            End Set
        End Property

        ''' <summary>
        ''' Rounding is only stored and fires no callback, unlike Krypton, where it shapes the drawn
        ''' border.
        ''' </summary>
        Public Property Rounding As Single
    End Class

    ''' <summary>Background settings (StateCommon.HeaderPrimary.Back).</summary>
    Public Class StateBack
        Private ReadOnly _changed As Action
        Private _color1 As Color = Color.Empty

        Friend Sub New(changed As Action)
            _changed = changed
        End Sub

        Public Property Color1 As Color
            Get
                Return _color1
            End Get
            Set(value As Color)
                _color1 = value
                _changed()
            End Set
        End Property

        Public Property Color2 As Color = Color.Empty
    End Class

    ''' <summary>Settings of a header (StateCommon.HeaderPrimary).</summary>
    Public Class StateHeader
        Friend Sub New(changed As Action)
            Back = New StateBack(changed)
            Content = New StateContent(changed)
        End Sub

        Public ReadOnly Property Back As StateBack
        Public ReadOnly Property Content As StateContent
    End Class

    ''' <summary>StateCommon of KryptonLabel.</summary>
    Public Class LabelStates
        Friend Sub New(changed As Action)
            ShortText = New StateText(changed)
        End Sub

        Public ReadOnly Property ShortText As StateText
    End Class

    ''' <summary>StateCommon of KryptonButton.</summary>
    Public Class ButtonStates
        Friend Sub New(changed As Action)
            Content = New StateContent(changed)
        End Sub

        Public ReadOnly Property Content As StateContent
    End Class

    ''' <summary>StateCommon of KryptonGroup.</summary>
    Public Class GroupStates
        Friend Sub New(changed As Action)
            Border = New StateBorder(changed)
        End Sub

        Public ReadOnly Property Border As StateBorder
    End Class

    ''' <summary>StateCommon of KryptonHeaderGroup.</summary>
    Public Class HeaderGroupStates
        Friend Sub New(changed As Action)
            HeaderPrimary = New StateHeader(changed)
        End Sub

        Public ReadOnly Property HeaderPrimary As StateHeader
    End Class

    ''' <summary>StateCommon of KryptonWrapLabel: its font is the label's font.</summary>
    Public Class WrapLabelStates
        Private ReadOnly _owner As Control

        Friend Sub New(owner As Control)
            _owner = owner
        End Sub

        Public Property Font As Font
            Get
                Return _owner.Font
            End Get
            Set(value As Font)
                _owner.Font = value
            End Set
        End Property
    End Class

    ''' <summary>Turns the relative alignments into a WinForms ContentAlignment.</summary>
    Friend Module Alignment
        ''' <summary>Replaces the column (h) and/or row (v) of <paramref name="current"/>.</summary>
        Friend Function Combine(current As ContentAlignment, h As PaletteRelativeAlign?, v As PaletteRelativeAlign?) As ContentAlignment
            ' ContentAlignment is 1 << (row * 4 + column), rows and columns 0..2.
            Dim bit As Integer = 0
            While bit < 11 AndAlso (1 << bit) <> CInt(current)
                bit += 1
            End While
            Dim row As Integer = bit \ 4
            Dim col As Integer = bit Mod 4
            If h.HasValue Then col = CInt(h.Value)
            If v.HasValue Then row = CInt(v.Value)
            Return CType(1 << (row * 4 + col), ContentAlignment)
        End Function
    End Module

End Namespace
