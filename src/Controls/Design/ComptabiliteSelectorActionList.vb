' Supplies the designer smart-tag panel for a ComptabiliteSelector, grouping five of its
' properties under two headers. Getters read the selector directly through a cast. Setters go
' through TypeDescriptor, so the designer is notified of each change and can serialize it and undo
' it. The component passed in must be a ComptabiliteSelector, or every getter throws
' InvalidCastException.
Option Infer Off
Option Strict On

Imports System.ComponentModel
Imports System.ComponentModel.Design

Imports GallaTor.Winforms.KryptonToolkit
Imports GallaTor.Winforms.KryptonToolkit.Controls
Namespace Controls.Design
Friend NotInheritable Class ComptabiliteSelectorActionList
  Inherits DesignerActionList

#Region "Constructeurs"
  Public Sub New(ByVal component As IComponent)
    MyBase.New(component)
  End Sub
#End Region

#Region "Propriétés"
  Public Property BackStyleType As BackStyleType
    Get
      Return CType(Component, ComptabiliteSelector).BackStyleType
    End Get

    Set(value As BackStyleType)
      ' Setting through the property descriptor, rather than assigning directly, raises the
      ' designer's component-change notifications. The string must match the selector's property
      ' name exactly.
      TypeDescriptor.GetProperties(Component)("BackStyleType").SetValue(Component, value)
    End Set
  End Property

  Public Property ListeEnabled As Boolean
    Get
      Return CType(Component, ComptabiliteSelector).ListeEnabled
    End Get

    Set(value As Boolean)
      TypeDescriptor.GetProperties(Component)("ListeEnabled").SetValue(Component, value)
    End Set
  End Property

  Public Property ShowLabel As Boolean
    Get
      Return CType(Component, ComptabiliteSelector).ShowLabel
    End Get

    Set(value As Boolean)
      TypeDescriptor.GetProperties(Component)("ShowLabel").SetValue(Component, value)
    End Set
  End Property

  Public Property Titre As String
    Get
      Return CType(Component, ComptabiliteSelector).Titre
    End Get

    Set(value As String)
      TypeDescriptor.GetProperties(Component)("Titre").SetValue(Component, value)
    End Set
  End Property

  Public Property LoadMode As ComptabiliteSelectorLoadMode
    Get
      Return CType(Component, ComptabiliteSelector).LoadMode
    End Get

    Set(value As Lordaren.Facturation.Winforms.KryptonToolkit.Controls.ComptabiliteSelectorLoadMode)
      TypeDescriptor.GetProperties(Component)("LoadMode").SetValue(Component, value)
    End Set
  End Property
#End Region

#Region "Méthodes"
  ''' <summary>
  ''' Each DesignerActionPropertyItem names a property of this action list, so the first argument
  ''' must match one of the properties above. The third argument must equal a header's category name
  ''' ("Apparence" or "LoadComportement") for the item to appear under that header.
  ''' </summary>
  Public Overrides Function GetSortedActionItems() As DesignerActionItemCollection
    Dim collection As New DesignerActionItemCollection()

    collection.Add(New DesignerActionHeaderItem("Apparence", "Apparence"))
    collection.Add(New DesignerActionPropertyItem(
     "BackStyleType",
     "BackStyleType",
     "Apparence",
     "Définissez le style fond du contrôle"
    ))
    collection.Add(New DesignerActionPropertyItem(
     "ListeEnabled",
     "ListeEnabled",
     "Apparence",
     "Définissez si le contrôle est activé lorqu'il contient plus d'une comptabilité"
    ))
    collection.Add(New DesignerActionPropertyItem(
      "ShowLabel",
      "ShowLabel",
      "Apparence",
      "Définissez si le titre est affiché"
      ))
    collection.Add(New DesignerActionPropertyItem(
     "Titre",
     "Titre",
     "Apparence",
     "Titre affiché"
    ))


    ' The display text and the category key differ here. Items join this group through
    ' "LoadComportement", not through the displayed title.
    collection.Add(New DesignerActionHeaderItem("Comportement au chargement", "LoadComportement"))
    collection.Add(New DesignerActionPropertyItem(
      "LoadMode",
      "LoadMode",
      "LoadComportement",
      "Définissez le comportement du contrôle pour charger les comptabilités"
      ))

    Return collection
  End Function
#End Region
End Class
End Namespace
