' Stand-in for the maker's GallaTor framework, GallaTor.Objets.Editions: where printed documents go. No
' renderer can be had here, so each printed document is one HTML file in the folder of the setting
' "DossierEditions" (App.config appSettings; default: an "Editions" folder under the user's temp folder).
Imports System.Configuration
Imports System.IO

Namespace GallaTor.Objets.Editions

    ''' <summary>The folder printed documents are written to.</summary>
    Public NotInheritable Class DossierEditions

        Private Sub New()
        End Sub

        ''' <summary>The folder of the setting "DossierEditions", or "Editions" under the temp folder.</summary>
        Public Shared ReadOnly Property Chemin As String
            Get
                Dim dossier = ConfigurationManager.AppSettings("DossierEditions")
                If String.IsNullOrWhiteSpace(dossier) Then dossier = Path.Combine(Path.GetTempPath(), "Editions")
                Return dossier
            End Get
        End Property

        ''' <summary>A path of the folder (created if need be) that no file holds yet, named after <paramref name="nom"/>.</summary>
        Public Shared Function NouveauFichier(nom As String, extension As String) As String
            Dim dossier = Chemin
            Directory.CreateDirectory(dossier)
            Dim propre = String.Concat(nom.Select(Function(c) If(Path.GetInvalidFileNameChars.Contains(c) OrElse c = " "c, "_"c, c)))
            Dim racine = Path.Combine(dossier, Date.Now.ToString("yyyyMMdd_HHmmss_fff", Globalization.CultureInfo.InvariantCulture) & "_" & propre)
            Dim fichier = racine & extension
            Dim n = 2
            While File.Exists(fichier)
                fichier = racine & "_" & n & extension
                n += 1
            End While
            Return fichier
        End Function

    End Class

End Namespace
