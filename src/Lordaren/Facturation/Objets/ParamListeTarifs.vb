Imports Lordaren.InterServices.Objets

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Ce que la liste des tarifs imprime : les tarifs de l'organisme en vigueur à la date.</summary>
    Public Class ParamListeTarifs

        Public Sub New(organisme As Organisme, [date] As DateOnly)
            Me.Organisme = organisme
            Me.Date = [date]
        End Sub

        Public Property Organisme As Organisme

        Public Property [Date] As DateOnly

    End Class

End Namespace
