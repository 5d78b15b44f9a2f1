' Stand-in for the maker's Lordaren.Authentication.Entities.User: the signed-in user, read from dbo.IS_USER,
' with the organisme it belongs to and those it may work for (dbo.IS_USER_ORGANISME).
Imports Lordaren.Core.Data
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Lordaren.Authentication.Entities

    Public Class User

        Public Property Login As String
        Public Property Nom As String
        Public Property Prenom As String
        ''' <summary>Code of the user's own organisme, or Nothing.</summary>
        Public Property CodeOrganisme As String
        ''' <summary>The user may carry on a treatment the safety checks would otherwise stop.</summary>
        Public Property IsVelbeTro As Boolean

        Public ReadOnly Property NomPrenom As String
            Get
                Return (Nom & " " & Prenom).Trim
            End Get
        End Property

        ''' <summary>The user of that login, or Nothing when the users table does not know it.</summary>
        Public Shared Function GetUser(login As String) As User
            Dim r = Ligne("SELECT * FROM dbo.IS_USER WHERE Login = @login", New SqlParameter("@login", login))
            If r Is Nothing Then Return Nothing
            Return New User With {
                .Login = CStr(r("Login")), .Nom = CStr(r("Nom")), .Prenom = CStr(r("Prenom")),
                .CodeOrganisme = Texte(r("CdOrganisme")), .IsVelbeTro = CInt(r("EstVelbeTro")) <> 0}
        End Function

        ''' <summary>The user's own organisme, or Nothing.</summary>
        Public Function GiveOrganisme() As Organisme
            Return If(String.IsNullOrEmpty(CodeOrganisme), Nothing, Organisme.GetOrganisme(CodeOrganisme))
        End Function

        ''' <summary>The organismes the user may work for, by short name.</summary>
        Public Function GiveAllowedOrganismes() As OrganismeCollection
            Return OrganismeCollection.Read("SELECT o.* FROM dbo.IS_ORGANISME o INNER JOIN dbo.IS_USER_ORGANISME u ON u.CdOrganisme = o.IdOrganisme WHERE u.Login = @login ORDER BY o.LibelleCourt",
                                            New SqlParameter("@login", Login))
        End Function

    End Class

End Namespace
