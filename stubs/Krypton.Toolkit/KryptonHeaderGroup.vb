' Stand-in for the Krypton Toolkit: KryptonHeaderGroup (with its ButtonSpecs and ButtonSpecHeaderGroup),
' a WinForms Panel with a heading strip on top, a secondary heading below and the child area .Panel.
Imports System.ComponentModel

Namespace Krypton.Toolkit

    ''' <summary>A container with a primary header (image, heading, description, button specs),
    ''' a secondary header at the bottom and, between them, .Panel for its controls.</summary>
    Public Class KryptonHeaderGroup
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly _header As New Panel()
        Private ReadOnly _icon As New PictureBox()
        Private ReadOnly _heading As New Label()
        Private ReadOnly _description As New Label()
        Private ReadOnly _secondary As New Label()
        Private _headerVisibleSecondary As Boolean = True

        Public Sub New()
            Panel = New KryptonPanel() With {.Dock = DockStyle.Fill}
            ValuesPrimary = New HeaderValues(AddressOf ShowHeaders)
            ValuesSecondary = New HeaderValues(AddressOf ShowHeaders)
            StateCommon = New HeaderGroupStates(AddressOf ShowHeaders)
            ButtonSpecs = New HeaderButtonSpecs(Me)

            _header.Dock = DockStyle.Top
            _header.Height = 26
            _header.BackColor = SystemColors.ControlDark
            _icon.Dock = DockStyle.Left
            _icon.SizeMode = PictureBoxSizeMode.CenterImage
            _icon.Visible = False
            _heading.Dock = DockStyle.Fill
            _heading.TextAlign = ContentAlignment.MiddleLeft
            _heading.Font = New Font(_heading.Font, FontStyle.Bold)
            _description.Dock = DockStyle.Right
            _description.AutoSize = True
            _description.TextAlign = ContentAlignment.MiddleRight
            _header.Controls.Add(_heading)
            _header.Controls.Add(_description)
            _header.Controls.Add(_icon)

            _secondary.Dock = DockStyle.Bottom
            _secondary.Height = 22
            _secondary.TextAlign = ContentAlignment.MiddleLeft
            _secondary.BackColor = SystemColors.ControlLight

            ' Docked controls are laid out from the last added: header, then footer, then the fill.
            Controls.Add(Panel)
            Controls.Add(_secondary)
            Controls.Add(_header)
        End Sub

        Public ReadOnly Property Panel As KryptonPanel

        Public ReadOnly Property ValuesPrimary As HeaderValues

        Public ReadOnly Property ValuesSecondary As HeaderValues

        Public ReadOnly Property StateCommon As HeaderGroupStates

        Public ReadOnly Property ButtonSpecs As HeaderButtonSpecs

        Public Property HeaderVisibleSecondary As Boolean
            Get
                Return _headerVisibleSecondary
            End Get
            Set(value As Boolean)
                _headerVisibleSecondary = value
                _secondary.Visible = value
            End Set
        End Property

        Private Sub ShowHeaders()
            Dim image = ValuesPrimary.Image
            _icon.Image = image
            _icon.Visible = image IsNot Nothing
            If image IsNot Nothing Then _icon.Width = image.Width + 6
            _heading.Text = ValuesPrimary.Heading
            _description.Text = ValuesPrimary.Description
            _secondary.Text = ValuesSecondary.Heading

            Dim primary = StateCommon.HeaderPrimary
            If primary.Back.Color1 <> Color.Empty Then _header.BackColor = primary.Back.Color1
            If primary.Content.ShortText.TextHSet.HasValue Then
                _heading.TextAlign = Alignment.Combine(_heading.TextAlign, primary.Content.ShortText.TextHSet, Nothing)
            End If
        End Sub

        ''' <summary>The child area (between the headers) takes the new size at once, even while the designer holds
        ''' the layout, so the anchors of its controls are measured against their final container.</summary>
        Protected Overrides Sub OnClientSizeChanged(e As EventArgs)
            MyBase.OnClientSizeChanged(e)
            Dim haut = If(_header.Visible, _header.Height, 0)
            Dim bas = If(_secondary.Visible, _secondary.Height, 0)
            Panel.Bounds = New Rectangle(0, haut, ClientSize.Width, Math.Max(0, ClientSize.Height - haut - bas))
        End Sub

        ''' <summary>Puts the button of a spec added to ButtonSpecs at the right of the header.</summary>
        Friend Sub AddSpecButton(spec As ButtonSpecHeaderGroup)
            Dim button = spec.CreateButton()
            button.Dock = DockStyle.Right
            _header.Controls.Add(button)
        End Sub

        Private Sub BeginInitCore() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInitCore() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The ButtonSpecs of a KryptonHeaderGroup.</summary>
    Public Class HeaderButtonSpecs
        Inherits System.Collections.ObjectModel.Collection(Of ButtonSpecHeaderGroup)

        Private ReadOnly _owner As KryptonHeaderGroup

        Friend Sub New(owner As KryptonHeaderGroup)
            _owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As ButtonSpecHeaderGroup)
            MyBase.InsertItem(index, item)
            _owner.AddSpecButton(item)
        End Sub
    End Class

    ''' <summary>A button in the header of a KryptonHeaderGroup; clicking it raises Click.</summary>
    Public Class ButtonSpecHeaderGroup
        Inherits Component

        Private _button As Button
        Private _text As String = String.Empty
        Private _image As Image
        Private _enabled As ButtonEnabled = ButtonEnabled.True

        Public Event Click As EventHandler

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                If _button IsNot Nothing Then _button.Text = value
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                If _button IsNot Nothing Then _button.Image = value
            End Set
        End Property

        Public Property Enabled As ButtonEnabled
            Get
                Return _enabled
            End Get
            Set(value As ButtonEnabled)
                _enabled = value
                If _button IsNot Nothing Then _button.Enabled = (value = ButtonEnabled.True)
            End Set
        End Property

        Public Property UniqueName As String

        ''' <summary>Raises Click, as a click on the header button does.</summary>
        Public Sub PerformClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Friend Function CreateButton() As Button
            _button = New Button() With {
                .AutoSize = True,
                .AutoSizeMode = AutoSizeMode.GrowAndShrink,
                .TextImageRelation = TextImageRelation.ImageBeforeText,
                .Text = _text,
                .Image = _image,
                .Enabled = (_enabled = ButtonEnabled.True)
            }
            AddHandler _button.Click, Sub(sender, e) PerformClick()
            Return _button
        End Function
    End Class

End Namespace
