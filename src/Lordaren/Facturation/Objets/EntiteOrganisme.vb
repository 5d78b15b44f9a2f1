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

        ''' <summary>Les objets liés, lus une fois par code (une grille les relit à chaque affichage).</summary>
        Private ReadOnly _Lies As New Dictionary(Of String, Object)

        ''' <summary>L'objet lié <paramref name="nom"/> de ce code, lu par <paramref name="lire"/> à la première demande.</summary>
        Protected Function Lie(Of T)(nom As String, code As Object, lire As Func(Of T)) As T
            Dim cle = nom & "|" & Convert.ToString(code, Globalization.CultureInfo.InvariantCulture)
            Dim valeur As Object = Nothing
            If Not _Lies.TryGetValue(cle, valeur) Then
                valeur = lire()
                _Lies(cle) = valeur
            End If
            Return DirectCast(valeur, T)
        End Function

    End Class

End Namespace
