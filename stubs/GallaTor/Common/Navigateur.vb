' Stand-in for the maker's GallaTor.Common.Navigateur: opens a web address with the system's opener
' (xdg-open on Linux, the shell elsewhere) and returns at once.
Imports System.ComponentModel

Namespace GallaTor.Common

    Public NotInheritable Class Navigateur

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Test seam of this stand-in: what OpenUrl hands the address to. By default the system's opener;
        ''' a test may put a function here that keeps the address instead.
        ''' </summary>
        Public Shared Property Opener As Func(Of String, IDisposable) = AddressOf OpenWithSystem

        ''' <summary>Opens <paramref name="url"/> in the user's browser; returns the opener's process (or Nothing).</summary>
        Public Shared Function OpenUrl(url As String) As IDisposable
            If String.IsNullOrWhiteSpace(url) Then Return Nothing
            Return Opener(url)
        End Function

        Private Shared Function OpenWithSystem(url As String) As IDisposable
            Dim onUnix = Environment.OSVersion.Platform = PlatformID.Unix OrElse Environment.OSVersion.Platform = PlatformID.MacOSX
            Dim info = If(onUnix,
                          New ProcessStartInfo("xdg-open", """" & url & """") With {.UseShellExecute = False},
                          New ProcessStartInfo(url) With {.UseShellExecute = True})
            Try
                Return Process.Start(info)
            Catch ex As Win32Exception
                UI.Core.UserMessage.MessageWarning("Navigateur", "Impossible d'ouvrir l'adresse {0} : {1}", url, ex.Message)
                Return Nothing
            End Try
        End Function

    End Class

End Namespace
