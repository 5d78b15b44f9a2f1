' Stand-in for the maker's GallaTor framework, GallaTor.Winforms.KryptonToolkit.Forms: the 16×16 images BaseForm shows
' for each GallaTor.UI.Core.FormIcons value (system icons where one fits, else a coloured badge with a letter).
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports GallaTor.UI.Core

Namespace GallaTor.Winforms.KryptonToolkit.Forms

    Friend Module FormIconImages

        Private ReadOnly _Cache As New Dictionary(Of FormIcons, Image)

        ''' <summary>The image of <paramref name="icone"/>; Nothing for 0 or an unknown value.</summary>
        Friend Function GetImage(icone As FormIcons) As Image
            SyncLock _Cache
                Dim img As Image = Nothing
                If Not _Cache.TryGetValue(icone, img) Then
                    img = Build(icone)
                    _Cache(icone) = img
                End If
                Return img
            End SyncLock
        End Function

        Private Function Build(icone As FormIcons) As Image
            Select Case icone
                Case FormIcons.Information : Return Small(SystemIcons.Information)
                Case FormIcons.DangerJaune : Return Small(SystemIcons.Warning)
                Case FormIcons.CroixRouge : Return Small(SystemIcons.Error)
                Case FormIcons.Processing : Return Badge(Color.SteelBlue, "P")
                Case FormIcons.Sablier : Return Badge(Color.DarkGoldenrod, "S")
                Case FormIcons.Loupe : Return Badge(Color.Teal, "L")
                Case FormIcons.Import : Return Badge(Color.ForestGreen, "I")
                Case FormIcons.Ouvrir : Return Badge(Color.Peru, "O")
                Case FormIcons.Disquette : Return Badge(Color.RoyalBlue, "D")
                Case FormIcons.Imprime : Return Badge(Color.DimGray, "P")
                Case Else : Return Nothing
            End Select
        End Function

        Private Function Small(icon As Icon) As Image
            Dim bmp As New Bitmap(16, 16)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.InterpolationMode = InterpolationMode.HighQualityBicubic
                g.DrawImage(icon.ToBitmap(), New Rectangle(0, 0, 16, 16))
            End Using
            Return bmp
        End Function

        Private Function Badge(fond As Color, lettre As String) As Image
            Dim bmp As New Bitmap(16, 16)
            Using g As Graphics = Graphics.FromImage(bmp),
                  brush As New SolidBrush(fond),
                  police As New Font(FontFamily.GenericSansSerif, 7.0F, FontStyle.Bold, GraphicsUnit.Point),
                  format As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                g.SmoothingMode = SmoothingMode.AntiAlias
                g.FillEllipse(brush, 0, 0, 15, 15)
                g.DrawString(lettre, police, Brushes.White, New RectangleF(0, 0, 16, 16), format)
            End Using
            Return bmp
        End Function

    End Module

End Namespace
