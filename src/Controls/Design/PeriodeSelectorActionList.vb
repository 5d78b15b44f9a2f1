' Supplies the smart-tag panel for a PeriodeSelector at design time. Each property reads its value
' straight from the designed component and writes it back through the component's TypeDescriptor
' property descriptor. GetSortedActionItems lists those properties under two headers.
' PeriodeSelectorDesigner creates this list and passes the designed control as the component.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Controls
Namespace Controls.Design
Friend NotInheritable Class PeriodeSelectorActionList
                 Inherits DesignerActionList

    Public Sub New(ByVal component As IComponent)
        MyBase.New(component)
    End Sub

    '''' <summary>
    '''' Définir le style du fond du contrôle
    '''' </summary>
    Public Property BackStyleType As GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType
        Get
            ' The cast requires the component to be a PeriodeSelector; any other component throws
            ' InvalidCastException.
            Return DirectCast(MyBase.Component, PeriodeSelector).BackStyleType
        End Get
        Set(value As GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType)
            ' Writing through the property descriptor, rather than setting the property directly,
            ' lets the design host record the change for undo and code serialization. The name
            ' string must match the PeriodeSelector property name, or the indexer returns Nothing
            ' and SetValue fails.
            TypeDescriptor.GetProperties(MyBase.Component)("BackStyleType").SetValue(MyBase.Component, value)
        End Set
    End Property

    '''' <summary>
    '''' Activer/désactiver la liste des périodes
    '''' </summary>
    Public Property ListeEnabled As Boolean
        Get
            Return DirectCast(MyBase.Component, PeriodeSelector).ListeEnabled
        End Get
        Set(value As Boolean)
            TypeDescriptor.GetProperties(MyBase.Component)("ListeEnabled").SetValue(MyBase.Component, value)
        End Set
    End Property
    '''' <summary>
    '''' Montrer/Cacher le label
    '''' </summary>
    Public Property ShowLabel As Boolean
        Get
            Return DirectCast(MyBase.Component, PeriodeSelector).ShowLabel
        End Get
        Set(value As Boolean)
            TypeDescriptor.GetProperties(MyBase.Component)("ShowLabel").SetValue(MyBase.Component, value)
        End Set
    End Property

    '''' <summary>
    '''' Définir le titre de la période
    '''' </summary>
    Public Property Titre As String
        Get
            Return DirectCast(MyBase.Component, PeriodeSelector).Titre
        End Get
        Set(value As String)
            TypeDescriptor.GetProperties(MyBase.Component)("Titre").SetValue(MyBase.Component, value)
        End Set
    End Property

    ''' <summary>
    ''' Définir la valeur type de la période et charge les périodes
    ''' </summary>
    ''' <remarks>Par défaut ou en cas d'erreur, la valeur de la période est la période courante</remarks>
    Public Property TypePeriode As TypePeriodeFacturation
        Get
            Return DirectCast(MyBase.Component, PeriodeSelector).TypePeriode
        End Get
        Set(value As TypePeriodeFacturation)
            ' The control's TypePeriode setter calls LoadPeriodes, so changing this value in the
            ' smart tag rebuilds the period list.
            TypeDescriptor.GetProperties(MyBase.Component)("TypePeriode").SetValue(MyBase.Component, value)
        End Set
    End Property

    ''' <summary>
    ''' The first argument of each item must name a public property of this class, which the panel
    ''' finds by reflection. Items appear under the header whose category string matches theirs,
    ''' either L0 or L1.
    ''' </summary>
    Public Overrides Function GetSortedActionItems() As DesignerActionItemCollection
        Const L0 As String = "Apparence"
        Const L1 As String = "LoadComportement"
        Dim col = New DesignerActionItemCollection()

        col.Add(New DesignerActionHeaderItem("Apparence", L0))
        col.Add(New DesignerActionPropertyItem("BackStyleType", "BackStyleType", L0, "Définissez le style fond du contrôle"))
        col.Add(New DesignerActionPropertyItem("ListeEnabled", "ListeEnabled", L0, "Définissez si le contrôle est activé lorqu'il contient plus d'une période"))
        col.Add(New DesignerActionPropertyItem("Titre", "Titre", L0, "Définissez le titre affiché"))
        col.Add(New DesignerActionPropertyItem("ShowLabel", "ShowLabel", L0, "Définissez si le titre est affiché"))

        ' The displayed header text differs from its category key L1; only that key links this
        ' header to the TypePeriode item.
        col.Add(New DesignerActionHeaderItem("Comportement au chargement", L1))
        col.Add(New DesignerActionPropertyItem("TypePeriode", "TypePeriode", L1, "Définissez le comportement du contrôle pour charger les périodes"))

        Return col

    End Function

End Class
End Namespace
