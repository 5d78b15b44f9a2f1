' Wraps a single combo box that lists accounting entities (Comptabilite) and raises
' ComptabiliteChanged whenever its selected entity really changes. The list is built in
' LoadComptabilites according to LoadMode, optionally restricted to the organisations the current
' user may access and filtered by Muse, Alsace or Qualiac options. The current user's own
' organisation's entity is preselected when it appears in the list. The appearance properties keep
' their values in private fields and copy them onto the inner combo through MajControl. The
' control's height is kept equal to the combo's height.
Imports System.ComponentModel
Imports Microsoft.Extensions.DependencyInjection
Imports GallaTor.UI.Core
Imports GallaTor.UI.Specialized
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports Lordaren.Authentication.Entities
Imports Lordaren.InterServices.Objets

Namespace Controls
<Designer(GetType(Lordaren.Facturation.Winforms.KryptonToolkit.Controls.Design.ComptabiliteSelectorDesigner))>
Public Partial NotInheritable Class ComptabiliteSelector
    Inherits GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl


#Region "Evènement"

    ''' <summary>
    ''' Cached selection and the value the Comptabilite property returns; only OnComptabiliteChanged
    ''' writes it.
    ''' </summary>
    Private _CurrentComptabilite As Comptabilite

    ''' <summary>Evènement associé au changement de comptabilite</summary>
    <Category("Données"), Description("Evènement associé au changement de comptabilite"), Browsable(True)>
    Public Event ComptabiliteChanged As EventHandler

    ''' <summary>
    ''' Both the combo's ValueChanged handler and the Comptabilite setter route through here, and
    ''' the event is raised only when the new selection differs from the cached one.
    ''' </summary>
    Private Sub OnComptabiliteChanged(ByVal e As EventArgs)

        Dim sav As Comptabilite = _CurrentComptabilite

        _CurrentComptabilite = cmbComptabilite.GiveSelectedModel(Of Comptabilite)

        ' The comparison uses Comptabilite's own <> operator, so whichever of the two paths runs
        ' second for the same change finds no difference and raises nothing.
        If sav <> _CurrentComptabilite Then

            RaiseEvent ComptabiliteChanged(Me, e)

        End If

    End Sub

#End Region

#Region "Propriété"

    Private _ListeEnabled As Boolean
    Private _Titre As String
    Private _ShowLabel As Boolean
    Private _LoadMode As ComptabiliteSelectorLoadMode
    Private _BackStyleType As BackStyleType
    ''' <summary>
    ''' Set while OnResize forces the height, so the nested Resize triggered by that assignment is
    ''' ignored.
    ''' </summary>
    Private _Resizing As Boolean

#End Region

#Region "ctor"

    Public Sub New()
        MyBase.New()

        ' Cet appel est requis du concepteur.
        InitializeComponent()

        ' Ajoutez une initailisation quelconque après l'appel InitializeComponent().
        _ListeEnabled = True
        _Titre = "Comptabilité"
        _ShowLabel = True
        ' With this default, the LoadComptabilites call in the constructor fills nothing; the list
        ' is loaded only when LoadMode is given another value.
        _LoadMode = ComptabiliteSelectorLoadMode.NonDefini
        _BackStyleType = BackStyleType.Transparent

        Me.Enabled = True
        Me.Height = Me.cmbComptabilite.Height

        LoadComptabilites()

    End Sub

#End Region

#Region "Méthodes et fonctions"

    ''' <summary>
    ''' Shadows Focus so that callers put the keyboard focus on the inner combo rather than on the
    ''' container.
    ''' </summary>
    Public Shadows Sub Focus()
        Me.cmbComptabilite.Focus()
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)

        ' Changing Height raises Resize again. For example, if the height is set to 50 while the
        ' combo is 25 high, the height snaps back to 25 and the nested call returns at once
        ' because _Resizing is True.
        If Me._Resizing = False Then

            If Me.Height <> Me.cmbComptabilite.Height Then

                Me._Resizing = True
                Me.Height = Me.cmbComptabilite.Height
                Me._Resizing = False

            End If

            ' Reached only from the outermost call, so base Resize handling runs once, after the
            ' height has been corrected.
            MyBase.OnResize(e)

        End If

    End Sub

#End Region

#Region "Propriétés"

    <Browsable(True),
    Category("Apparence"),
    DefaultValue(True),
    Bindable(True)>
    Public Property ListeEnabled As Boolean
        Get
            Return Me._ListeEnabled
        End Get
        Set(ByVal value As Boolean)

            Me._ListeEnabled = value
            ' Each appearance setter copies every cached value onto the combo, so changes show up
            ' immediately.
            Me.MajControl()

        End Set
    End Property

    <Browsable(True),
    Category("Apparence"),
    DefaultValue("Comptabilité"),
    Bindable(True)>
    Public Shadows Property Titre As String
        Get
            Return Me._Titre
        End Get
        Set(ByVal value As String)

            Me._Titre = value
            Me.MajControl()

        End Set
    End Property

    <Browsable(True),
    Category("Apparence"),
    DefaultValue(True),
    Bindable(True)>
    Public Property ShowLabel As Boolean
        Get
            Return Me._ShowLabel
        End Get
        Set(ByVal value As Boolean)

            Me._ShowLabel = value
            Me.MajControl()

        End Set
    End Property

    ' Déclare la propriété BackStyleType.
    <Browsable(True),
    Category("Apparence"),
    DefaultValue(BackStyleType.Transparent),
    Bindable(True)>
    Public Shadows Property BackStyleType As BackStyleType
        Get
            Return Me._BackStyleType
        End Get
        Set(ByVal value As BackStyleType)

            Me._BackStyleType = value
            Me.MajControl()

        End Set
    End Property


    <Browsable(True),
    Category("Apparence"),
    DefaultValue(ComptabiliteSelectorLoadMode.NonDefini),
    Bindable(False)>
    Public Property LoadMode As ComptabiliteSelectorLoadMode
        Get
            Return Me._LoadMode
        End Get
        Set(ByVal value As ComptabiliteSelectorLoadMode)

            Me._LoadMode = value
            ' Setting LoadMode rebuilds the whole list, so assigning it again reloads the data.
            Me.LoadComptabilites()

        End Set
    End Property

    <Browsable(False),
    Category("Données"),
    Bindable(True)>
    Public Overloads Property Comptabilite As Comptabilite
        Get
            Return Me._CurrentComptabilite
        End Get
        Set(ByVal value As Comptabilite)
            ' Nothing is ignored, so a value that is already selected cannot be cleared through
            ' this setter.
            If value IsNot Nothing Then

                Me.cmbComptabilite.SelectedValue = value.IdComptabilite

                ' Called explicitly after choosing the item by IdComptabilite, so the cache and
                ' the event follow the new value.
                Me.OnComptabiliteChanged(EventArgs.Empty)

            End If
        End Set
    End Property

#End Region

#Region "Chargement du contrôle avec des données"

    Public Sub SelectFirstItem()
        Me.cmbComptabilite.SelectFirstItem()

        ' Pushes the newly selected value into every bound data source instead of waiting for the
        ' binding's usual update, then validates.
        For Each b As Binding In Me.DataBindings

            b.WriteValue()

        Next

        Me.Validate()
    End Sub


    Private Sub LoadComptabilites()

        ' Loading happens only at run time with DI services available; otherwise the method only
        ' reapplies appearance through MajControl.
        If Me.IsDesignerHosted = False _
            And Me.HasDIServices Then

            Dim vComptabilites As ComptabiliteCollection

            ' This date is used only by the Qualiac modes, where vDate.Value throws
            ' InvalidOperationException if the parameter has no value.
            Dim vDate As Date? = RefParamDivers.GetDateParam("DT_QUALIAC_DEMARRAGE")

            ' The user and the organisations it is allowed to use are fetched before the mode is
            ' examined, so they are also read for modes that ignore them.
            Dim vSecuriteContexte As User = Me.Services.GetRequiredService(Of Lordaren.Apps.GestIpg.GestIpgRuntimeSettings).User

            Dim OrganismeCollection As OrganismeCollection = vSecuriteContexte.GiveAllowedOrganismes

            ' Modes named UtiliserContexteSecurite build the list from the user's allowed
            ' organisations, and Toute modes start from every accounting entity. The Muse, Alsace
            ' and Qualiac variants then filter by options.
            Select Case Me._LoadMode
                Case ComptabiliteSelectorLoadMode.NonDefini
                    ' Exit Sub here and in Case Else leaves the combo untouched and also skips the
                    ' closing MajControl call.
                    Exit Sub

                Case ComptabiliteSelectorLoadMode.TouteComptabilite
                    vComptabilites = ComptabiliteCollection.GetComptabiliteCollection

                Case ComptabiliteSelectorLoadMode.UtiliserContexteSecurite
                    vComptabilites = ComptabiliteCollection.NewInstance

                    ' Several organisations can share one entity, and Contains keeps each entity
                    ' only once.
                    For Each vOrg In OrganismeCollection

                        If Not vComptabilites.Contains(vOrg.Comptabilite) Then
                            vComptabilites.Add(vOrg.Comptabilite)
                        End If

                    Next

                Case ComptabiliteSelectorLoadMode.TouteComptabiliteAvecMuse
                    vComptabilites = ComptabiliteCollection.NewInstance

                    For Each vCompta In ComptabiliteCollection.GetComptabiliteCollection

                        ' Options are read at the entity's own DateDebutValidite, whereas the
                        ' Qualiac modes read them at the DT_QUALIAC_DEMARRAGE date.
                        If vCompta.GetOptions(vCompta.DateDebutValidite).EstComptabiliteMuse Then
                            vComptabilites.Add(vCompta)
                        End If

                    Next

                Case ComptabiliteSelectorLoadMode.UtiliserContexteSecuriteAvecMuse
                    vComptabilites = ComptabiliteCollection.NewInstance

                    For Each vOrg In OrganismeCollection

                        Dim vCompta As Comptabilite = vOrg.Comptabilite

                        If Not vComptabilites.Contains(vCompta) Then
                            If vCompta.GetOptions(vCompta.DateDebutValidite).EstComptabiliteMuse Then
                                vComptabilites.Add(vCompta)
                            End If
                        End If

                    Next

                Case ComptabiliteSelectorLoadMode.TouteComptabiliteAlsaceAvecMuse
                    vComptabilites = ComptabiliteCollection.NewInstance
                    For Each vCompta In ComptabiliteCollection.GetComptabiliteCollection
                        ' An entity is kept only when both conditions hold: it is a Muse entity
                        ' and it is an Alsace entity.
                        If vCompta.GetOptions(vCompta.DateDebutValidite).EstComptabiliteMuse And vCompta.EstComptabiliteCAAlsace Then
                            vComptabilites.Add(vCompta)
                        End If
                    Next

                Case ComptabiliteSelectorLoadMode.UtiliserContexteSecuriteAlsaceAvecMuse
                    vComptabilites = ComptabiliteCollection.NewInstance

                    For Each vOrg In OrganismeCollection

                        Dim vCompta As Comptabilite = vOrg.Comptabilite

                        If Not vComptabilites.Contains(vCompta) Then
                            If vCompta.GetOptions(vCompta.DateDebutValidite).EstComptabiliteMuse And vCompta.EstComptabiliteCAAlsace Then
                                vComptabilites.Add(vCompta)
                            End If
                        End If

                    Next


                Case ComptabiliteSelectorLoadMode.TouteComptabiliteAvecQualiac
                    vComptabilites = ComptabiliteCollection.NewInstance
                    For Each vCompta In ComptabiliteCollection.GetComptabiliteCollection

                        If vCompta.GetOptions(vDate.Value).EstComptabiliteQualiac Then
                            vComptabilites.Add(vCompta)
                        End If

                    Next

                Case ComptabiliteSelectorLoadMode.UtiliserContexteSecuriteAvecQualiac
                    vComptabilites = ComptabiliteCollection.NewInstance

                    For Each vOrg In OrganismeCollection

                        Dim vCompta As Comptabilite = vOrg.Comptabilite

                        If Not vComptabilites.Contains(vCompta) Then
                            If vCompta.GetOptions(vDate.Value).EstComptabiliteQualiac Then
                                vComptabilites.Add(vCompta)
                            End If
                        End If

                    Next

                Case Else
                    Exit Sub

            End Select


            ' Each item is keyed by IdComptabilite, which the Comptabilite setter later matches
            ' through SelectedValue, and each item carries the entity object that
            ' GiveSelectedModel returns.
            Dim DataComptabilites As New StringComboItemCollection

            For Each vCompta In vComptabilites
                DataComptabilites.Add(vCompta.IdComptabilite, vCompta.Libelle, vCompta)
            Next

            Dim vSelectedCompta As String = String.Empty
            ' Preselection takes the current user's organisation's entity only when it is present
            ' in the loaded list; otherwise an empty key is passed.
            If DataComptabilites.Count > 0 Then
                Dim vOrganisme As Organisme = vSecuriteContexte.GiveOrganisme

                If vOrganisme IsNot Nothing Then

                    If vOrganisme.Comptabilite IsNot Nothing Then

                        If vComptabilites.Contains(vOrganisme.Comptabilite) Then

                            vSelectedCompta = vOrganisme.CodeComptabilite

                        End If

                    End If

                End If
            End If


            Me.cmbComptabilite.Initialize(DataComptabilites, vSelectedCompta)
        End If

        Call Me.MajControl()

    End Sub

    ''' <summary>
    ''' Copies the cached appearance fields onto the inner combo and onto the base control's
    ''' BackStyleType, so both backgrounds stay the same.
    ''' </summary>
    Private Sub MajControl()

        Me.cmbComptabilite.ListeEnabled = Me._ListeEnabled
        Me.cmbComptabilite.Titre = Me._Titre
        Me.cmbComptabilite.ShowLabel = Me._ShowLabel
        Me.cmbComptabilite.BackStyleType = Me._BackStyleType
        MyBase.BackStyleType = Me._BackStyleType
    End Sub

#End Region


#Region "Evènement Contrôle"

    ''' <summary>
    ''' User selections reach the ComptabiliteChanged event by this path.
    ''' </summary>
    Private Sub cmbComptabilite_ValueChanged(sender As Object, e As EventArgs) Handles cmbComptabilite.ValueChanged

        Me.OnComptabiliteChanged(EventArgs.Empty)
    End Sub


#End Region


End Class
End Namespace
