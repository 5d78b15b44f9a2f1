' Designer for ComptabiliteSelector whose only addition is the smart-tag panel built from
' ComptabiliteSelectorActionList.
Option Infer Off
Option Strict On

Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design

Imports GallaTor.Winforms.KryptonToolkit
Imports GallaTor.Winforms.KryptonToolkit.Controls
Namespace Controls.Design
Friend NotInheritable Class ComptabiliteSelectorDesigner
  Inherits ControlDesigner

#Region "Propriétes"
  ''' <summary>
  ''' Builds a new collection on every access, holding one action list bound to Me.Control, the
  ''' selector being designed.
  ''' </summary>
  Public Overrides ReadOnly Property ActionLists As DesignerActionListCollection
    Get
      'Instancie les listes d'action lorsqu'elles sont appelées.
      Dim lActionLists As New DesignerActionListCollection()

      'Lie la liste d'actions à la propriété ActionLists.
      Dim llistePropriete As New ComptabiliteSelectorActionList(Me.Control)
      lActionLists.Add(llistePropriete)

      Return lActionLists
    End Get
  End Property
#End Region
End Class
End Namespace
