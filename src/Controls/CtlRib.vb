' Groups five Krypton text boxes into one composite control whose public string properties read
' and write those boxes directly, so data binding and callers never see the boxes themselves.
' Edits in any box raise the control's Changed event, and a box that reaches its MaxLength while
' the user is typing moves focus on by sending TAB. Validation events from every box are re-raised
' as the control's own Validating and Validated. OnResize keeps the control's height fixed at
' Txt_NomBanque's height plus 4, whatever the designer or layout asks for.
Option Infer Off
Option Strict On

Imports GallaTor
Imports GallaTor.Winforms

Namespace Controls
Public NotInheritable Class CtlRib

#Region "Propriétes"
    ''' <summary>
    ''' Set only while OnResize assigns Height itself, so the resize that this assignment triggers
    ''' is ignored instead of recursing.
    ''' </summary>
    Private _Resizing As Boolean

#End Region

#Region "Evènements"
    ''' <summary>
    ''' Raised on every text change in any of the five boxes, including changes made through the
    ''' property setters.
    ''' </summary>
    Public Event Changed As EventHandler

    Private Sub OnChanged(ByVal e As EventArgs)
      RaiseEvent Changed(Me, e)
    End Sub
#End Region

#Region "Constructeur"
    Public Sub New()
      MyBase.New()

      InitializeComponent()
      ' If this changes the height, it raises a resize, and OnResize corrects it to the +4 height
      ' at once.
      Height = Txt_NomBanque.Height + 1

      'Gestion des évènements de validation des TextBox
      AddHandler Txt_CodeBanque.Validating, AddressOf HandleValidating
      AddHandler Txt_CodeGuichet.Validating, AddressOf HandleValidating
      AddHandler Txt_NumCompte.Validating, AddressOf HandleValidating
      AddHandler Txt_CleRib.Validating, AddressOf HandleValidating
      AddHandler Txt_NomBanque.Validating, AddressOf HandleValidating

      AddHandler Txt_CodeBanque.Validated, AddressOf HandleValidated
      AddHandler Txt_CodeGuichet.Validated, AddressOf HandleValidated
      AddHandler Txt_NumCompte.Validated, AddressOf HandleValidated
      AddHandler Txt_CleRib.Validated, AddressOf HandleValidated
      AddHandler Txt_NomBanque.Validated, AddressOf HandleValidated

      'Ajuste le control à la hauteur idéale
      OnResize(EventArgs.Empty)
    End Sub
#End Region

#Region "Méthodes"
    ''' <summary>
    ''' Shadows Control.Enabled, so the control itself stays enabled and only the five boxes change.
    ''' The getter reports Txt_CodeBanque alone, and code holding a base Control reference reaches
    ''' the base property instead.
    ''' </summary>
    Public Shadows Property Enabled() As Boolean
      Get
        Return Txt_CodeBanque.Enabled
      End Get
      Set(value As Boolean)
        Txt_CodeBanque.Enabled = value
        Txt_CodeGuichet.Enabled = value
        Txt_NumCompte.Enabled = value
        Txt_CleRib.Enabled = value
        Txt_NomBanque.Enabled = value
      End Set
    End Property
#End Region

#Region "Fonctions"
    ''' <summary>
    ''' Pins the height: with Txt_NomBanque 20 pixels high, any requested height becomes 24. The
    ''' re-entrant call from the inner Height assignment does nothing, so the base handler runs
    ''' once, with the corrected height.
    ''' </summary>
    Protected Overrides Sub OnResize(e As EventArgs)
      If Not _Resizing Then
        If Height <> Txt_NomBanque.Height + 4 Then
          Me._Resizing = True
          Height = Txt_NomBanque.Height + 4
          Me._Resizing = False
        End If
        MyBase.OnResize(e)
      End If
    End Sub
#End Region

#Region "Propriétés"
    <System.ComponentModel.Bindable(True),
    System.ComponentModel.Browsable(True),
    System.ComponentModel.Category("Données"),
    System.ComponentModel.DefaultValue("")>
    Public Property CodeBanque As String
      Get
        Return Txt_CodeBanque.Text
      End Get
      Set(value As String)
        Txt_CodeBanque.Text = value
      End Set
    End Property

    <System.ComponentModel.Bindable(True),
    System.ComponentModel.Browsable(True),
    System.ComponentModel.Category("Données"),
    System.ComponentModel.DefaultValue("")>
    Public Property CodeGuichet As String
      Get
        Return Txt_CodeGuichet.Text
      End Get
      Set(value As String)
        Txt_CodeGuichet.Text = value
      End Set
    End Property

    <System.ComponentModel.Bindable(True),
    System.ComponentModel.Browsable(True),
    System.ComponentModel.Category("Données"),
    System.ComponentModel.DefaultValue("")>
    Public Property NumeroCompte As String
      Get
        Return Txt_NumCompte.Text
      End Get
      Set(value As String)
        Txt_NumCompte.Text = value
      End Set
    End Property

    <System.ComponentModel.Bindable(True),
    System.ComponentModel.Browsable(True),
    System.ComponentModel.Category("Données"),
    System.ComponentModel.DefaultValue("")>
    Public Property CleRib As String
      Get
        Return Txt_CleRib.Text
      End Get
      Set(value As String)
        Txt_CleRib.Text = value
      End Set
    End Property

    <System.ComponentModel.Bindable(True),
    System.ComponentModel.Browsable(True),
    System.ComponentModel.Category("Données"),
    System.ComponentModel.DefaultValue("")>
    Public Property NomBanque As String
      Get
        Return Me.Txt_NomBanque.Text
      End Get
      Set(value As String)
        Txt_NomBanque.Text = value
      End Set
    End Property
#End Region

#Region "Gestion évènements de validation des TextBox"
    ''' <summary>
    ''' Selecting all on focus means typing replaces the whole field rather than appending to it.
    ''' </summary>
    Private Sub Textbox_GotFocus(ByVal sender As Object, ByVal e As EventArgs) _
        Handles _
            Txt_CleRib.GotFocus,
            Txt_CodeBanque.GotFocus,
            Txt_CodeGuichet.GotFocus,
            Txt_NomBanque.GotFocus,
            Txt_NumCompte.GotFocus

      Dim txt As Krypton.Toolkit.KryptonTextBox = TryCast(sender, Krypton.Toolkit.KryptonTextBox)
      If Not txt Is Nothing Then txt.SelectAll()
    End Sub

    Private Sub Textbox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles _
            Txt_CleRib.TextChanged,
            Txt_CodeBanque.TextChanged,
            Txt_CodeGuichet.TextChanged,
            Txt_NomBanque.TextChanged,
            Txt_NumCompte.TextChanged

      Dim txt As Krypton.Toolkit.KryptonTextBox = TryCast(sender, Krypton.Toolkit.KryptonTextBox)
      If Not txt Is Nothing Then
        OnChanged(e)
        ' Trailing and leading spaces don't count toward the limit: with MaxLength 5, the fifth
        ' visible character sends TAB. The Focused check keeps text set by code or binding from
        ' moving focus.
        If txt.Text.Trim.Length >= txt.MaxLength And txt.TextBox.Focused Then
          SendKeys.Send("{TAB}")
        End If
      End If
    End Sub

    ''' <summary>
    ''' The child's CancelEventArgs is passed on unchanged, so a handler on this control that sets
    ''' Cancel cancels the child box's validation too.
    ''' </summary>
    Private Sub HandleValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
      Me.OnValidating(e)
    End Sub

    Private Sub HandleValidated(ByVal sender As Object, ByVal e As System.EventArgs)
      Me.OnValidated(e)
    End Sub
#End Region

End Class
End Namespace
