' Stand-in for the maker's GallaTor framework, GallaTor.Winforms.KryptonToolkit.Controls: KryptonUserControl, the base of the labeled controls
' and of the program's own user controls (background style, DI services and status/cursor of the hosting screen).
Imports System.ComponentModel
Imports GallaTor.UI.Core
Imports GallaTor.Winforms.KryptonToolkit.Forms

Namespace GallaTor.Winforms.KryptonToolkit.Controls

    Public Class KryptonUserControl
        Inherits UserControl
        Implements ISupportInitialize, IUserInterfaceComplientEvents

        Private _BackStyleType As BackStyleType
        Private _Pushing As Boolean

        Public Sub New()
            MyBase.New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            BindingConversions.Attach(Me)
        End Sub

        ''' <summary>The services of the hosting screen (or of the screen being built when the control has no parent yet).</summary>
        Friend Shared Property AmbientServices As IServiceProvider

        <Browsable(True), Category("Apparence"), DefaultValue(BackStyleType.NotSet)>
        Public Property BackStyleType As BackStyleType
            Get
                Return _BackStyleType
            End Get
            Set(value As BackStyleType)
                _BackStyleType = value
                BackStyles.Apply(Me, value)
            End Set
        End Property

        <Browsable(False)>
        Public ReadOnly Property IsDesignerHosted As Boolean
            Get
                If LicenseManager.UsageMode = LicenseUsageMode.Designtime Then Return True
                Dim c As Control = Me
                While c IsNot Nothing
                    If c.Site IsNot Nothing AndAlso c.Site.DesignMode Then Return True
                    c = c.Parent
                End While
                Return False
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property Services As IServiceProvider
            Get
                Dim host = HostForm()
                If host IsNot Nothing AndAlso host.Services IsNot Nothing Then Return host.Services
                Return AmbientServices
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property HasDIServices As Boolean
            Get
                Return Services IsNot Nothing
            End Get
        End Property

        Private Function HostForm() As BaseForm
            Return TryCast(FindForm(), BaseForm)
        End Function

        Public Event CursorSetHourglassRequested As EventHandler Implements IUserInterfaceComplientEvents.CursorSetHourglassRequested
        Public Event CursorSetDefautRequested As EventHandler Implements IUserInterfaceComplientEvents.CursorSetDefautRequested
        Public Event StatusSetInfoRequested As EventHandler(Of StatusInfoEventArgs) Implements IUserInterfaceComplientEvents.StatusSetInfoRequested
        Public Event ResetAllStatusInfoRequested As EventHandler Implements IUserInterfaceComplientEvents.ResetAllStatusInfoRequested
        Public Event DataProcessing As EventHandler Implements IUserInterfaceComplientEvents.DataProcessing

        ' The Parent* requests go to the screen that connected the control (ConnectBaseFormEvents),
        ' otherwise straight to the screen hosting it.

        Protected Sub ParentCursorSetHourglass()
            If CursorSetHourglassRequestedEvent IsNot Nothing Then
                RaiseEvent CursorSetHourglassRequested(Me, EventArgs.Empty)
            ElseIf HostForm() IsNot Nothing Then
                HostForm().CursorSetHourglass()
            ElseIf FindForm() IsNot Nothing Then
                FindForm().Cursor = Cursors.WaitCursor
            End If
        End Sub

        Protected Sub ParentCursorSetDefaut()
            If CursorSetDefautRequestedEvent IsNot Nothing Then
                RaiseEvent CursorSetDefautRequested(Me, EventArgs.Empty)
            ElseIf HostForm() IsNot Nothing Then
                HostForm().CursorSetDefaut()
            ElseIf FindForm() IsNot Nothing Then
                FindForm().Cursor = Cursors.Default
            End If
        End Sub

        Protected Sub ParentStatusSetInfo(Icone As FormIcons, Statut As String)
            If StatusSetInfoRequestedEvent IsNot Nothing Then
                RaiseEvent StatusSetInfoRequested(Me, New StatusInfoEventArgs(Icone, Statut))
            ElseIf HostForm() IsNot Nothing Then
                HostForm().StatusSetInfo(Icone, Statut)
            End If
        End Sub

        Protected Sub ParentResetAllStatusInfo()
            If ResetAllStatusInfoRequestedEvent IsNot Nothing Then
                RaiseEvent ResetAllStatusInfoRequested(Me, EventArgs.Empty)
            ElseIf HostForm() IsNot Nothing Then
                HostForm().ResetAllStatusInfo()
            End If
        End Sub

        ''' <summary>
        ''' Writes a value the user changed in an inner control to the sources bound on propertyName.
        ''' Bindings updated on validation would otherwise wait for the focus to leave the whole control;
        ''' bindings updated on property change write by themselves and "Never" bindings never write.
        ''' </summary>
        ''' <summary>On leaving the control, what its own Validating handlers left in it is written to the bound object.</summary>
        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            MyBase.OnValidating(e)
            If e.Cancel Then Return
            ' As a WinForms binding does on validation, every binding that may write writes, including those
            ' updated on property change of a property without a change event.
            For Each bound In DataBindings.Cast(Of Binding).Select(Function(b) b.PropertyName).Distinct.ToList
                PushUserEdit(bound, True)
            Next
        End Sub

        Protected Friend Sub PushUserEdit(propertyName As String, Optional enValidation As Boolean = False)
            If _Pushing Then Return
            _Pushing = True
            Try
                For Each b As Binding In DataBindings
                    If b.PropertyName = propertyName AndAlso (b.DataSourceUpdateMode = DataSourceUpdateMode.OnValidation OrElse
                                                         (enValidation AndAlso b.DataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged)) Then
                        Try
                            b.WriteValue()
                        Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse
                                                   TypeOf ex Is ArgumentException OrElse TypeOf ex Is OverflowException
                            ' A half-typed value: it is written again once complete, or checked on validation.
                        End Try
                    End If
                Next
            Finally
                _Pushing = False
            End Try
        End Sub

        ''' <summary>True while PushUserEdit writes: a value read back from the source meanwhile is the one just written.</summary>
        Protected Friend ReadOnly Property IsPushing As Boolean
            Get
                Return _Pushing
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            SuspendLayout()
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ResumeLayout(True)
        End Sub

    End Class

End Namespace
