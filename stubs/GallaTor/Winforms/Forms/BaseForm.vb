' Stand-in for the maker's GallaTor framework, GallaTor.Winforms.KryptonToolkit.Forms: BaseForm, the base of every screen
' (services, banner, status strip, progress bar, cursor, data-processing notices, placed modal display).
Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.Windows.Forms
Imports GallaTor.Data
Imports GallaTor.UI.Core
Imports GallaTor.Winforms.Core
Imports GallaTor.Winforms.KryptonToolkit.Controls

Namespace GallaTor.Winforms.KryptonToolkit.Forms

    ''' <summary>
    ''' A screen: a banner docked at the top (title, text, image), a status strip docked at the bottom
    ''' (icon and text, progress bar), the service provider it was built with, and the
    ''' <see cref="FormLoaded"/> notice once it is on screen.
    ''' Partial: members tied to report types are declared beside those types.
    ''' </summary>
    Partial Public Class BaseForm
        Inherits Form
        Implements IShowWinform

        Private Const BanniereHeight As Integer = 80

        Private ReadOnly _Banniere As Panel
        Private ReadOnly _BanniereImage As PictureBox
        Private ReadOnly _BanniereTitre As Label
        Private ReadOnly _BanniereTexte As Label
        Private ReadOnly _StatusStrip As StatusStrip
        Private ReadOnly _StatusLabel As ToolStripStatusLabel
        Private ReadOnly _ProgressBar As ToolStripProgressBar

        Private _ShowBanniere As Boolean
        Private _ShowStatusStrip As Boolean
        Private _ShowSizeGrip As Boolean = True
        Private _Loaded As Boolean
        Private _Active As Boolean

        ''' <summary>A screen without services (designer, or screens built from data alone).</summary>
        Public Sub New()
            Me.New(Nothing)
        End Sub

        ''' <summary>A screen that resolves what it needs from <paramref name="services"/>.</summary>
        Public Sub New(services As IServiceProvider)
            MyBase.New()
            ' A screen built from data alone resolves from the services the program's screens were built with.
            Me.Services = If(services, Global.GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl.AmbientServices)
            ' Controls that load while the designer builds them (before they have a parent) find the services here.
            If services IsNot Nothing Then Global.GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl.AmbientServices = services

            SuspendLayout()

            _BanniereImage = New PictureBox With {.Name = "BanniereImage", .Dock = DockStyle.Right, .Width = BanniereHeight,
                                                  .SizeMode = PictureBoxSizeMode.Zoom, .Visible = False}
            _BanniereTitre = New Label With {.Name = "BanniereTitre", .Dock = DockStyle.Top, .Height = 30, .AutoEllipsis = True,
                                             .Padding = New Padding(8, 6, 0, 0), .Font = New Font(Font.FontFamily, 12.0F, FontStyle.Bold)}
            _BanniereTexte = New Label With {.Name = "BanniereTexte", .Dock = DockStyle.Fill, .AutoEllipsis = True,
                                             .Padding = New Padding(16, 2, 0, 0)}
            _Banniere = New Panel With {.Name = "Banniere", .Dock = DockStyle.Top, .Height = BanniereHeight,
                                        .BackColor = SystemColors.Window, .Visible = False}
            ' Docking runs from the first control added: the image takes the right, the title the top, the text the rest.
            _Banniere.Controls.Add(_BanniereImage)
            _Banniere.Controls.Add(_BanniereTitre)
            _Banniere.Controls.Add(_BanniereTexte)
            _BanniereTexte.BringToFront()

            _StatusLabel = New ToolStripStatusLabel With {.Name = "StatusLabel", .Spring = True, .Text = String.Empty,
                                                          .TextAlign = ContentAlignment.MiddleLeft, .ImageAlign = ContentAlignment.MiddleLeft}
            _ProgressBar = New ToolStripProgressBar With {.Name = "StatusProgressBar", .Visible = False}
            _StatusStrip = New StatusStrip With {.Name = "StatusStrip", .Dock = DockStyle.Bottom, .SizingGrip = True, .Visible = False}
            _StatusStrip.Items.Add(_StatusLabel)
            _StatusStrip.Items.Add(_ProgressBar)

            ' Added before the designer's controls, so both are docked first and keep their edges.
            Controls.Add(_Banniere)
            Controls.Add(_StatusStrip)

            ResumeLayout(False)
        End Sub

#Region "Services and life cycle"

        ''' <summary>The service provider the screen was built with (for the parameterless constructor, the program's).</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Services As IServiceProvider

        ''' <summary>True once the screen has been shown and <see cref="FormLoaded"/> raised.</summary>
        <Browsable(False)>
        Public ReadOnly Property Loaded As Boolean
            Get
                Return _Loaded
            End Get
        End Property

        ''' <summary>Raised once, after Load, when the screen is first on screen (<see cref="Loaded"/> is already True).</summary>
        Public Event FormLoaded As EventHandler

#Region "Lists of the current item"

        Private ReadOnly _SourcesSuivies As New HashSet(Of BindingSource)

        ''' <summary>
        ''' A binding source set on another (DataSource a BindingSource, DataMember a list property) shows the list of
        ''' that source's current item, read again each time the current item changes, as .NET does; Mono's own
        ''' following of the parent fails when the parent's list is replaced. The designer adds the controls last, so
        ''' the binding sources of the screen are set up when a control is added to it.
        ''' </summary>
        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            For Each f In Me.GetType.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
                If Not GetType(BindingSource).IsAssignableFrom(f.FieldType) Then Continue For
                Dim enfant = TryCast(f.GetValue(Me), BindingSource)
                Dim parent = TryCast(enfant?.DataSource, BindingSource)
                If parent Is Nothing OrElse String.IsNullOrEmpty(enfant.DataMember) OrElse Not _SourcesSuivies.Add(enfant) Then Continue For
                Dim membre = enfant.DataMember
                Dim suivre = Sub()
                                 Dim prop = ListBindingHelper.GetListItemProperties(parent).Find(membre, True)
                                 Dim courant = If(parent.Position >= 0 AndAlso parent.Position < parent.Count, parent.Current, Nothing)
                                 Dim liste = If(courant Is Nothing OrElse prop Is Nothing, Nothing, prop.GetValue(courant))
                                 enfant.DataSource = If(liste, CObj(If(prop Is Nothing, GetType(Object), ListBindingHelper.GetListItemType(prop.PropertyType))))
                             End Sub
                suivre()
                AddHandler parent.CurrentChanged, Sub() suivre()
                AddHandler parent.ListChanged, Sub(s, a) If a.ListChangedType = Global.System.ComponentModel.ListChangedType.Reset Then suivre()
            Next
        End Sub

#End Region

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            ' A dialog centred on its owner by its own start position (plain ShowDialog) is placed as the positioned display
            ' places it: kept on the screen.
            If Modal AndAlso StartPosition = FormStartPosition.CenterParent Then Place(InitialFormPosition.CenterParent, Owner)
        End Sub

        ''' <summary>A screen activated as it is first shown is loaded first: its Activated handlers see it loaded.</summary>
        Protected Overrides Sub OnActivated(e As EventArgs)
            _Active = True
            If Visible Then SignalerChargement()
            MyBase.OnActivated(e)
        End Sub

        Protected Overrides Sub OnShown(e As EventArgs)
            ' Windows activates a form it shows, before Shown; Mono without a window manager never does.
            If Not _Active Then OnActivated(EventArgs.Empty)
            MyBase.OnShown(e)
            SignalerChargement()
        End Sub

        Private Sub SignalerChargement()
            If _Loaded Then Return
            _Loaded = True
            ' Paint the screen before the loads FormLoaded usually starts.
            Update()
            RaiseEvent FormLoaded(Me, EventArgs.Empty)
        End Sub

        ''' <summary>True when the screen is being edited by a designer rather than run.</summary>
        Protected ReadOnly Property IsDesignerHosted As Boolean
            Get
                Return DesignMode OrElse LicenseManager.UsageMode = LicenseUsageMode.Designtime
            End Get
        End Property

        ''' <summary>Set to False (e.g. by an Init refusing its data) to make the ShowDialog overloads return Cancel without showing the screen.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Protected Property InternalShowFormAllowed As Boolean = True

#End Region

#Region "Banner"

        <DefaultValue(False)>
        Public Property ShowBanniere As Boolean
            Get
                Return _ShowBanniere
            End Get
            Set(value As Boolean)
                _ShowBanniere = value
                _Banniere.Visible = value
            End Set
        End Property

        <DefaultValue("")>
        Public Property BanniereTitre As String
            Get
                Return _BanniereTitre.Text
            End Get
            Set(value As String)
                _BanniereTitre.Text = value
            End Set
        End Property

        <DefaultValue("")>
        Public Property BanniereTexte As String
            Get
                Return _BanniereTexte.Text
            End Get
            Set(value As String)
                _BanniereTexte.Text = value
            End Set
        End Property

        <DefaultValue(GetType(Image), Nothing)>
        Public Property BanniereImage As Image
            Get
                Return _BanniereImage.Image
            End Get
            Set(value As Image)
                _BanniereImage.Image = value
                _BanniereImage.Visible = value IsNot Nothing
            End Set
        End Property

#End Region

#Region "Status strip"

        <DefaultValue(False)>
        Public Property ShowStatusStrip As Boolean
            Get
                Return _ShowStatusStrip
            End Get
            Set(value As Boolean)
                _ShowStatusStrip = value
                _StatusStrip.Visible = value
            End Set
        End Property

        ''' <summary>Whether the status strip shows its sizing grip.</summary>
        <DefaultValue(True)>
        Public Property ShowSizeGrip As Boolean
            Get
                Return _ShowSizeGrip
            End Get
            Set(value As Boolean)
                _ShowSizeGrip = value
                _StatusStrip.SizingGrip = value
            End Set
        End Property

        ''' <summary>Shows <paramref name="statut"/>, formatted with <paramref name="args"/> (invariant culture), beside <paramref name="icone"/>.</summary>
        Public Sub StatusSetInfo(icone As FormIcons, statut As String, ParamArray args As Object())
            SetStatus(icone, FormatStatut(CultureInfo.InvariantCulture, statut, args))
        End Sub

        ''' <summary>As the other overload; <paramref name="invariantCulture"/> False formats in the current culture.</summary>
        Public Sub StatusSetInfo(icone As FormIcons, statut As String, invariantCulture As Boolean, ParamArray args As Object())
            SetStatus(icone, FormatStatut(If(invariantCulture, CultureInfo.InvariantCulture, CultureInfo.CurrentCulture), statut, args))
        End Sub

        ''' <summary>Empties the status text and its icon.</summary>
        Public Sub StatusClearInfo()
            SetStatus(Nothing, String.Empty)
        End Sub

        ''' <summary>Empties the status text and hides the progress bar.</summary>
        Public Sub ResetAllStatusInfo()
            StatusClearInfo()
            ProgressBarReset()
        End Sub

        ''' <summary>Clears what the previous actions left on the status strip (text, icon, progress) before a new one.</summary>
        Public Sub ResetActions()
            ResetAllStatusInfo()
        End Sub

        ''' <summary>Asks the screen to show its element counts (<see cref="OnCompteElements"/>).</summary>
        Public Sub CompteElements()
            OnCompteElements(EventArgs.Empty)
        End Sub

        ''' <summary>Shows the element counts; the base clears the status, screens override it with their counts.</summary>
        Protected Overridable Sub OnCompteElements(e As EventArgs)
            StatusClearInfo()
        End Sub

        Private Shared Function FormatStatut(culture As CultureInfo, statut As String, args As Object()) As String
            If statut Is Nothing Then Return String.Empty
            If args Is Nothing OrElse args.Length = 0 Then Return statut
            Return String.Format(culture, statut, args)
        End Function

        Private Sub SetStatus(icone As FormIcons, texte As String)
            _StatusLabel.Text = texte
            _StatusLabel.Image = FormIconImages.GetImage(icone)
            _StatusLabel.Tag = If(icone = 0, Nothing, CObj(icone))
            RefreshStatusStrip()
        End Sub

        ''' <summary>Repaints the strip now, so the text shows during long work on the UI thread.</summary>
        Private Sub RefreshStatusStrip()
            If _StatusStrip.IsHandleCreated AndAlso _ShowStatusStrip Then _StatusStrip.Refresh()
        End Sub

#End Region

#Region "Progress bar"

        ''' <summary>Shows the progress bar, empty, for <paramref name="maximum"/> steps.</summary>
        Public Sub ProgressBarInitialize(maximum As Integer)
            _ProgressBar.Minimum = 0
            _ProgressBar.Value = 0
            _ProgressBar.Maximum = Math.Max(0, maximum)
            _ProgressBar.Visible = True
            RefreshStatusStrip()
        End Sub

        ''' <summary>Moves the progress bar to <paramref name="value"/> (kept within its range).</summary>
        Public Sub ProgressBarSetValue(value As Integer)
            _ProgressBar.Value = Math.Min(_ProgressBar.Maximum, Math.Max(_ProgressBar.Minimum, value))
            RefreshStatusStrip()
        End Sub

        ''' <summary>Empties and hides the progress bar.</summary>
        Public Sub ProgressBarReset()
            _ProgressBar.Value = _ProgressBar.Minimum
            _ProgressBar.Visible = False
            RefreshStatusStrip()
        End Sub

#End Region

#Region "Cursor"

        Public Sub CursorSetHourglass()
            Cursor = Cursors.WaitCursor
        End Sub

        Public Sub CursorSetDefaut()
            Cursor = Cursors.Default
        End Sub

#End Region

#Region "Data-processing notices and connected elements"

        ''' <summary>
        ''' Receives a data worker's notice (handed to loads with AddressOf) and calls
        ''' <see cref="BeginExecQueryAction"/> or <see cref="BeginLoadDataAction"/>. Takes any EventArgs so it
        ''' binds to every handler type the loads declare.
        ''' </summary>
        Protected Sub HandleBaseFormEvents(sender As Object, e As EventArgs)
            If IsHandleCreated AndAlso InvokeRequired Then
                Invoke(New EventHandler(AddressOf HandleBaseFormEvents), sender, e)
                Return
            End If
            If TypeOf e Is BeginExecQueryEventArgs Then
                BeginExecQueryAction(DirectCast(e, BeginExecQueryEventArgs))
            ElseIf TypeOf e Is BeginLoadDataEventArgs Then
                BeginLoadDataAction(DirectCast(e, BeginLoadDataEventArgs))
            End If
        End Sub

        ''' <summary>A query is about to run; the base says so on the status strip.</summary>
        Protected Overridable Sub BeginExecQueryAction(e As BeginExecQueryEventArgs)
            StatusSetInfo(FormIcons.Loupe, "Recherche en cours ...")
        End Sub

        ''' <summary>Data is about to be read; the base says so on the status strip.</summary>
        Protected Overridable Sub BeginLoadDataAction(e As BeginLoadDataEventArgs)
            StatusSetInfo(FormIcons.Import, "Chargement des données ...")
        End Sub

        ''' <summary>Makes this screen act on <paramref name="element"/>'s requests (cursor, status, data notices).</summary>
        Public Sub ConnectBaseFormEvents(element As IUserInterfaceComplientEvents)
            If element Is Nothing Then Return
            ' Never twice: a second connection would act on each request twice.
            DisconnectBaseFormEvents(element)
            AddHandler element.CursorSetHourglassRequested, AddressOf Element_CursorSetHourglassRequested
            AddHandler element.CursorSetDefautRequested, AddressOf Element_CursorSetDefautRequested
            AddHandler element.StatusSetInfoRequested, AddressOf Element_StatusSetInfoRequested
            AddHandler element.ResetAllStatusInfoRequested, AddressOf Element_ResetAllStatusInfoRequested
            AddHandler element.DataProcessing, AddressOf HandleBaseFormEvents
        End Sub

        ''' <summary>Stops acting on <paramref name="element"/>'s requests.</summary>
        Public Sub DisconnectBaseFormEvents(element As IUserInterfaceComplientEvents)
            If element Is Nothing Then Return
            RemoveHandler element.CursorSetHourglassRequested, AddressOf Element_CursorSetHourglassRequested
            RemoveHandler element.CursorSetDefautRequested, AddressOf Element_CursorSetDefautRequested
            RemoveHandler element.StatusSetInfoRequested, AddressOf Element_StatusSetInfoRequested
            RemoveHandler element.ResetAllStatusInfoRequested, AddressOf Element_ResetAllStatusInfoRequested
            RemoveHandler element.DataProcessing, AddressOf HandleBaseFormEvents
        End Sub

        Private Sub Element_CursorSetHourglassRequested(sender As Object, e As EventArgs)
            CursorSetHourglass()
        End Sub

        Private Sub Element_CursorSetDefautRequested(sender As Object, e As EventArgs)
            CursorSetDefaut()
        End Sub

        Private Sub Element_StatusSetInfoRequested(sender As Object, e As StatusInfoEventArgs)
            SetStatus(e.Icone, If(e.Statut, String.Empty))
        End Sub

        Private Sub Element_ResetAllStatusInfoRequested(sender As Object, e As EventArgs)
            ResetAllStatusInfo()
        End Sub

#End Region

#Region "Placed modal display"

        ''' <summary>Shows the screen modally, placed as <paramref name="position"/> says, with no owner.</summary>
        Public Overloads Function ShowDialog(position As InitialFormPosition) As DialogResult
            Return ShowDialog(position, Nothing)
        End Function

        ''' <summary>Shows the screen modally over <paramref name="owner"/>, placed as <paramref name="position"/> says.</summary>
        Public Overloads Function ShowDialog(position As InitialFormPosition, owner As IWin32Window) As DialogResult Implements IShowWinform.ShowDialog
            Place(position, OwnerForm(owner))
            Return ShowDialog(owner)
        End Function

        ''' <summary>Shows the screen modally over <paramref name="owner"/>; Cancel without showing it when <see cref="InternalShowFormAllowed"/> is False.</summary>
        Public Overloads Function ShowDialog(owner As IWin32Window) As DialogResult
            If Not InternalShowFormAllowed Then Return DialogResult.Cancel
            Return If(owner Is Nothing, MyBase.ShowDialog(), MyBase.ShowDialog(owner))
        End Function

        Private Sub Place(position As InitialFormPosition, owner As Form)
            Select Case position
                Case InitialFormPosition.CenterScreen
                    StartPosition = FormStartPosition.CenterScreen
                Case InitialFormPosition.CenterParent
                    ' Centred on the owner and kept on its screen, as WinForms does (Mono lets a wider dialog leave the screen).
                    If owner Is Nothing Then
                        StartPosition = FormStartPosition.CenterScreen
                    Else
                        PlaceOnScreen(owner, owner.Left + (owner.Width - Width) \ 2, owner.Top + (owner.Height - Height) \ 2)
                    End If
                Case InitialFormPosition.ParentRight
                    If owner Is Nothing Then
                        StartPosition = FormStartPosition.CenterScreen
                    Else
                        PlaceOnScreen(owner, owner.Right, owner.Top)
                    End If
            End Select
        End Sub

        Private Sub PlaceOnScreen(owner As Form, left As Integer, top As Integer)
            Dim area As Rectangle = Screen.FromControl(owner).WorkingArea
            StartPosition = FormStartPosition.Manual
            Location = New Point(Math.Max(area.Left, Math.Min(left, area.Right - Width)), Math.Max(area.Top, Math.Min(top, area.Bottom - Height)))
        End Sub

        Private Shared Function OwnerForm(owner As IWin32Window) As Form
            If owner Is Nothing Then Return Nothing
            Dim c As Control = If(TryCast(owner, Control), Control.FromHandle(owner.Handle))
            Return If(TryCast(c, Form), c?.FindForm())
        End Function

#End Region

    End Class

End Namespace
