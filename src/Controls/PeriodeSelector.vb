Imports GallaTor.UI.Core
Imports GallaTor.UI.Specialized
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Objets.DictionarySpecialized
Imports System.ComponentModel
Imports System.ComponentModel.Design

Namespace Controls
''' <summary>
''' The designer attribute supplies the smart-tag panel for BackStyleType, ListeEnabled, Titre,
''' ShowLabel and TypePeriode.
''' </summary>
<Designer(GetType(Design.PeriodeSelectorDesigner))>
Public NotInheritable Class PeriodeSelector : Inherits GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl

    Private _TypePeriode As TypePeriodeFacturation
    Private _CurrentPeriode As String
    Private _ListeEnabled As Boolean
    Private _ShowLabel As Boolean
    Private _BackStyleType As GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType
    Private _Titre As String

    ''' <summary>
    ''' Evènement associé au changement de période
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    <Category("Données"), Description("Evènement associé au changement de période"), Browsable(True)> Public Event PeriodeChanged As EventHandler

    ''' <summary>
    ''' Déclanche l'evènement
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OnPeriodeChanged(e As EventArgs)
        Dim OldCurrentPeriode As String = _CurrentPeriode
        ' With no selection, the null-conditional gives Nothing.
        _CurrentPeriode = CType(cmbPeriode.SelectedModel, RefFacturationDivers)?.ValRef
        ' In VB, Nothing and an empty string compare equal with <>, so a move between them raises
        ' nothing. Only a real change of ValRef fires PeriodeChanged.
        If OldCurrentPeriode <> _CurrentPeriode Then RaiseEvent PeriodeChanged(Me, e)
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        Height = cmbPeriode.Height
        ' These fields are set before LoadPeriodes because it ends in MajControl, which copies
        ' them to the combo.
        _ListeEnabled = True
        _ShowLabel = True
        _BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.NotSet
        _Titre = "Période"
        Enabled = True
        ' Loads with the default TypePeriode value. Setting TypePeriode later reloads the list.
        LoadPeriodes()
        OnResize(EventArgs.Empty)
    End Sub

    Public Overloads Sub Focus()
        cmbPeriode.Focus()
    End Sub

    ''' <summary>
    ''' Redimensionne la hauteur du contrôle
    ''' </summary>
    ''' <param name="e"></param>
    Private _Resizing As Boolean
    Protected Overrides Sub OnResize(e As EventArgs)
        ' Setting Height re-enters OnResize, and the flag stops that recursion. The control height
        ' always follows the combo height.
        If _Resizing Then Exit Sub
        If Height <> cmbPeriode.Height Then
            _Resizing = True
            Height = cmbPeriode.Height
            _Resizing = False
        End If
        MyBase.OnResize(e)
    End Sub

#Region "Propriétés"
    ''' <summary>
    ''' Activer/désactiver la liste des périodes
    ''' </summary>
    <Browsable(True)> <Category("Apparence")> <DefaultValue(True)> <Bindable(True)> Public Property ListeEnabled As Boolean
        Get
            Return _ListeEnabled
        End Get
        Set(ByVal value As Boolean)
            _ListeEnabled = value
            MajControl()
        End Set
    End Property
    ''' <summary>
    ''' Montrer/Cacher le label
    ''' </summary>
    <Browsable(True)> <Category("Apparence")> <DefaultValue(True)> <Bindable(True)> Public Shadows Property ShowLabel As Boolean
        Get
            Return _ShowLabel
        End Get
        Set(ByVal value As Boolean)
            _ShowLabel = value
            MajControl()
        End Set
    End Property

    ''' <summary>
    ''' Définir le titre de la période
    ''' </summary>
    <Browsable(True)> <Category("Apparence")> <DefaultValue("Période")> <Bindable(True)> Public Property Titre As String
        Get
            Return _Titre
        End Get
        Set(ByVal value As String)
            _Titre = value
            MajControl()
        End Set
    End Property

    ''' <summary>
    ''' Définir le style du fond du contrôle
    ''' </summary>
    <Browsable(True)> <Category("Apparence")> <DefaultValue(GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.NotSet)> <Bindable(True)> Public Property BackStyleType As GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType
        Get
            Return _BackStyleType
        End Get
        Set(ByVal value As GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType)
            _BackStyleType = value
            MajControl()
        End Set
    End Property

    ''' <summary>
    ''' Définir la valeur String de la période 
    ''' </summary>
    ''' <remarks>Par défaut ou en cas d'erreur, la valeur de la période est la période courante</remarks>
    <Browsable(False)> <Category("Données")> <Bindable(True)> Public Overloads Property Periode As String
        Get
            Return _CurrentPeriode
        End Get
        Set(ByVal value As String)
            ' Null is turned into an empty string before it reaches the combo. The event then
            ' fires only if the resolved value differs.
            If String.IsNullOrEmpty(value) Then value = String.Empty
            If value IsNot Nothing Then
                cmbPeriode.SelectedValue = value
                OnPeriodeChanged(EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Définir la valeur type de la période et charge les périodes
    ''' </summary>
    ''' <remarks>Par défaut ou en cas d'erreur, la valeur de la période est la période courante</remarks>
    <Browsable(False)> <Category("Données")> <Bindable(True)> Public Overloads Property TypePeriode As TypePeriodeFacturation
        Get
            Return _TypePeriode
        End Get
        Set(ByVal value As TypePeriodeFacturation)
            _TypePeriode = value
            LoadPeriodes()
        End Set
    End Property

    ''' <summary>
    ''' Sélectionner la première période de la liste
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SelectFirstItem()
        cmbPeriode.SelectFirstItem()
        ' Selecting the first item does not update bound sources by itself. WriteValue pushes the
        ' new value to each binding before validation.
        For Each item As Binding In DataBindings
            item.WriteValue()
        Next
        Validate()
    End Sub

#End Region

    ''' <summary>
    ''' Charger les périodes
    ''' </summary>
    Private Sub LoadPeriodes()

        ' Periods load only at run time when DI services are present. In the designer or without
        ' services the combo keeps its items, but MajControl still applies the look.
        If Not (IsDesignerHosted Or Not HasDIServices) Then
            Dim collRef As New RefDiversComboItemCollection
            Dim dic As MoisCLDictionary = MoisCLDictionary.NewInstance(_TypePeriode)
            ' Items are added in Ordre order, and that becomes the display order.
            For Each item As RefFacturationDivers In dic.Values.OrderBy(Function(r) r.Ordre)
                collRef.Add(item)
            Next
            cmbPeriode.Initialize(collRef)

        End If
        MajControl()


    End Sub

#Region "Mise à jour du contrôle"

    ''' <summary>
    ''' Mettre à jour les propriétés du contrôle
    ''' </summary>
    Private Sub MajControl()

        cmbPeriode.ShowLabel = _ShowLabel
        cmbPeriode.Titre = _Titre
        cmbPeriode.ListeEnabled = _ListeEnabled
        cmbPeriode.BackStyleType = _BackStyleType

        ' The inner combo and this control take the same back style so their backgrounds match.
        MyBase.BackStyleType = _BackStyleType

    End Sub

#End Region

#Region "Evènements"

    ''' <summary>
    ''' Modification de la période
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmbPeriode_ValueChanged(sender As Object, e As System.EventArgs) Handles cmbPeriode.ValueChanged
        ' This goes through OnPeriodeChanged so that PeriodeChanged is raised only when ValRef
        ' actually changes.
        OnPeriodeChanged(EventArgs.Empty)
    End Sub

#End Region

End Class
End Namespace
