' Stand-in for the maker's GallaTor.Objets.Editions report engine (BaseEtat): no renderer can be had, so
' each printed document is written as one plain HTML file in the folder of the "DossierEditions" setting
' (default: an "Editions" folder in the user's temp folder), with the printer and the number of copies noted.
' The content comes from the project's own Etat classes (Composer).
Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Text

Namespace GallaTor.Objets.Editions

    ''' <summary>A report: its title, its content, and the printer and copies it is printed with.</summary>
    Public MustInherit Class BaseEtat

        Protected Sub New(imprimante As String, nombreCopies As Integer)
            Me.Imprimante = If(imprimante, String.Empty)
            Me.NombreCopies = Math.Max(1, nombreCopies)
        End Sub

        ''' <summary>The printer chosen (empty: none).</summary>
        Public ReadOnly Property Imprimante As String

        Public ReadOnly Property NombreCopies As Integer

        ''' <summary>The document's title.</summary>
        Public MustOverride ReadOnly Property Titre As String

        ''' <summary>Writes the document's content.</summary>
        Protected MustOverride Sub Composer(document As EtatDocument)

        ''' <summary>The folder printed documents are written to.</summary>
        Public Shared ReadOnly Property DossierEditions As String
            Get
                Return Global.GallaTor.Objets.Editions.DossierEditions.Chemin
            End Get
        End Property

        ''' <summary>Prints the document: writes it to a new file of <see cref="DossierEditions"/>; returns the file's path.</summary>
        Public Function Imprimer() As String
            Dim document As New EtatDocument
            Composer(document)
            Dim html As New StringBuilder
            html.AppendLine("<!DOCTYPE html>")
            html.AppendLine("<html lang=""fr""><head><meta charset=""utf-8""><title>" & EtatDocument.Html(Titre) & "</title>")
            html.AppendLine("<style>body{font-family:sans-serif;font-size:10pt}table{border-collapse:collapse;margin-bottom:1em}" &
                            "th,td{border:1px solid #999;padding:2px 6px}th{background:#eee}td.n{text-align:right}.impression{color:#555}</style>")
            html.AppendLine("</head><body>")
            html.AppendLine("<h1>" & EtatDocument.Html(Titre) & "</h1>")
            html.AppendLine("<p class=""impression"">" & EtatDocument.Html(String.Format(CultureInfo.CurrentCulture,
                            "Imprimé le {0:g} - Imprimante : {1} - Copies : {2}", Date.Now,
                            If(Imprimante.Length = 0, "aucune (fichier seulement)", Imprimante), NombreCopies)) & "</p>")
            html.Append(document.Contenu)
            html.AppendLine("</body></html>")

            Directory.CreateDirectory(DossierEditions)
            Dim nom = Me.GetType.Name & "_" & Date.Now.ToString("yyyyMMdd-HHmmss-fff", CultureInfo.InvariantCulture)
            Dim fichier = Path.Combine(DossierEditions, nom & ".html")
            Dim n = 1
            While File.Exists(fichier)
                n += 1
                fichier = Path.Combine(DossierEditions, nom & "_" & n & ".html")
            End While
            File.WriteAllText(fichier, html.ToString, New UTF8Encoding(False))
            Return fichier
        End Function

    End Class

    ''' <summary>The body of a printed document, written piece by piece (text is escaped).</summary>
    Public NotInheritable Class EtatDocument

        Private ReadOnly _Html As New StringBuilder

        Friend ReadOnly Property Contenu As String
            Get
                Return _Html.ToString
            End Get
        End Property

        ''' <summary>The text with the characters HTML reserves escaped (the file is UTF-8: the rest stays as it is).</summary>
        Friend Shared Function Html(texte As String) As String
            Return If(texte, String.Empty).Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;")
        End Function

        Public Sub Section(titre As String)
            _Html.AppendLine("<h2>" & Html(titre) & "</h2>")
        End Sub

        Public Sub Paragraphe(texte As String)
            _Html.AppendLine("<p>" & Html(texte) & "</p>")
        End Sub

        ''' <summary>A table; the columns whose index is in <paramref name="colonnesNumeriques"/> are aligned right.</summary>
        Public Sub Tableau(entetes As IEnumerable(Of String), lignes As IEnumerable(Of String()), ParamArray colonnesNumeriques As Integer())
            _Html.Append("<table><tr>")
            For Each e In entetes
                _Html.Append("<th>" & Html(e) & "</th>")
            Next
            _Html.AppendLine("</tr>")
            For Each ligne In lignes
                _Html.Append("<tr>")
                For i = 0 To ligne.Length - 1
                    _Html.Append(If(colonnesNumeriques.Contains(i), "<td class=""n"">", "<td>") & Html(ligne(i)) & "</td>")
                Next
                _Html.AppendLine("</tr>")
            Next
            _Html.AppendLine("</table>")
        End Sub

    End Class

End Namespace
