' Stand-in for the maker's Lordaren.Authentication.Entities.User: the signed-in user, read from dbo.IS_USER.
Imports Lordaren.Core.Data
Imports Microsoft.Data.SqlClient

Namespace Lordaren.Authentication.Entities

    Public Class User

        Public Property Login As String
        Public Property Nom As String
        Public Property Prenom As String

        Public ReadOnly Property NomPrenom As String
            Get
                Return (Nom & " " & Prenom).Trim
            End Get
        End Property

        ''' <summary>The user of that login, or Nothing when the users table does not know it.</summary>
        Public Shared Function GetUser(login As String) As User
            Using db = NewLordarenDataWorker.NewInstance
                Dim r = db.GetDataRow(CommandType.Text, "SELECT * FROM dbo.IS_USER WHERE Login = @login", New SqlParameter("@login", login))
                If r Is Nothing Then Return Nothing
                Return New User With {.Login = CStr(r("Login")), .Nom = CStr(r("Nom")), .Prenom = CStr(r("Prenom"))}
            End Using
        End Function

    End Class

End Namespace
