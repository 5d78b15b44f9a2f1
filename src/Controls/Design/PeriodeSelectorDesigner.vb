' Attaches PeriodeSelectorActionList to the designed control's smart tag; ActionLists builds a new
' list on every read and passes Me.Control as the component.
Imports System.ComponentModel.Design
Namespace Controls.Design
Friend NotInheritable Class PeriodeSelectorDesigner : Inherits System.Windows.Forms.Design.ControlDesigner

    Public Overrides ReadOnly Property ActionLists As DesignerActionListCollection
        Get
            Dim lists As New DesignerActionListCollection
            Dim ActionList As New PeriodeSelectorActionList(Me.Control)
            lists.Add(ActionList)
            Return lists
        End Get
    End Property

End Class
End Namespace
