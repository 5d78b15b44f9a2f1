' Stand-in for the maker's GallaTor.Config: user settings kept in an INI file, and the application context.
Imports System.IO

Namespace GallaTor.Config

    ''' <summary>User settings stored in an INI file of the user's application-data folder.</summary>
    Public MustInherit Class BaseUserSettings

        Protected Sub New(fileName As String)
            Dim folder = Environment.GetEnvironmentVariable("FACTURATION_SETTINGS_DIR")
            If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Facturation")
            Ini = New IniFile(Path.Combine(folder, fileName & ".ini"))
        End Sub

        Protected ReadOnly Property Ini As IniFile

    End Class

    ''' <summary>A plain INI file: [section] then key=value lines.</summary>
    Public NotInheritable Class IniFile

        Public Sub New(path As String)
            Me.Path = path
        End Sub

        Public ReadOnly Property Path As String

        Private Function Read() As List(Of String)
            If Not File.Exists(Path) Then Return New List(Of String)
            Return File.ReadAllLines(Path).ToList
        End Function

        ''' <summary>Index of the key's line in the section, or of the line where it would go (negative).</summary>
        Private Shared Function Find(lines As List(Of String), section As String, key As String, ByRef insertAt As Integer) As Integer
            Dim inSection = False
            insertAt = -1
            For i = 0 To lines.Count - 1
                Dim l = lines(i).Trim
                If l.StartsWith("[") AndAlso l.EndsWith("]") Then
                    If inSection Then Exit For
                    inSection = String.Equals(l.Substring(1, l.Length - 2), section, StringComparison.OrdinalIgnoreCase)
                    If inSection Then insertAt = i + 1
                ElseIf inSection Then
                    Dim eq = l.IndexOf("="c)
                    If eq > 0 AndAlso String.Equals(l.Substring(0, eq).Trim, key, StringComparison.OrdinalIgnoreCase) Then Return i
                    If l.Length > 0 Then insertAt = i + 1
                End If
            Next
            Return -1
        End Function

        Public Function GetString(section As String, key As String, defaultValue As String) As String
            Dim lines = Read()
            Dim i = Find(lines, section, key, 0)
            If i < 0 Then Return defaultValue
            Return lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim
        End Function

        Public Sub SetString(section As String, key As String, value As String)
            Dim lines = Read()
            Dim insertAt As Integer
            Dim i = Find(lines, section, key, insertAt)
            Dim line = key & "=" & value
            If i >= 0 Then
                lines(i) = line
            ElseIf insertAt >= 0 Then
                lines.Insert(insertAt, line)
            Else
                lines.Add("[" & section & "]")
                lines.Add(line)
            End If
            Directory.CreateDirectory(IO.Path.GetDirectoryName(Path))
            File.WriteAllLines(Path, lines)
        End Sub

    End Class

    ''' <summary>What the running application is.</summary>
    Public NotInheritable Class ApplicationContext

        Private Sub New()
        End Sub

        ''' <summary>True when the application runs in test mode (setting "ModeTest" of the config file).</summary>
        Public Shared ReadOnly Property ModeTest As Boolean
            Get
                Return String.Equals(Configuration.ConfigurationManager.AppSettings("ModeTest"), "true", StringComparison.OrdinalIgnoreCase)
            End Get
        End Property

    End Class

End Namespace
