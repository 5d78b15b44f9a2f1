' Stand-in for ArgumentNullException.ThrowIfNull, an API of newer .NET that net48 lacks. It lives in
' the global namespace so that the code's unqualified "ArgumentNullException" finds it.

''' <summary>System.ArgumentNullException with the ThrowIfNull helper of newer .NET.</summary>
Public Class ArgumentNullException
    Inherits System.ArgumentNullException

    Public Sub New(paramName As String)
        MyBase.New(paramName)
    End Sub

    Public Shared Sub ThrowIfNull(argument As Object, Optional paramName As String = Nothing)
        If argument Is Nothing Then Throw New ArgumentNullException(paramName)
    End Sub

End Class
