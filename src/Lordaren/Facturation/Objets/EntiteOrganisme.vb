Imports GallaTor.Objets.Core
Imports Lordaren.InterServices.Objets

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Un objet de la facturation propre à un organisme (colonne CdOrganisme).</summary>
    Public MustInherit Class EntiteOrganisme
        Inherits BaseEntity

        Private _CodeOrganisme As String

        <Column("CdOrganisme")>
        Public Property CodeOrganisme As String
            Get
                Return _CodeOrganisme
            End Get
            Set(value As String)
                SetValue(_CodeOrganisme, value)
            End Set
        End Property

        Public Property Organisme As Organisme
            Get
                Return If(_CodeOrganisme Is Nothing, Nothing, Organisme.GetOrganisme(_CodeOrganisme))
            End Get
            Set(value As Organisme)
                CodeOrganisme = value?.IdOrganisme
            End Set
        End Property

        Protected Overrides Sub ValidateRules(errors As List(Of String))
            If String.IsNullOrEmpty(_CodeOrganisme) Then errors.Add("L'organisme est obligatoire.")
        End Sub

    End Class

End Namespace
