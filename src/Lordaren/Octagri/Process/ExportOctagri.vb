Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports GallaTor.UI.Core
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Process.Export
Imports Lordaren.Octagri.Objets

Namespace Global.Lordaren.Octagri.Process

    ''' <summary>
    ''' L'export d'une demande de facturation validée vers Octagri : une commande par facture (entreprise Octagri du
    ''' tiers, lignes), dans un zip. Les anomalies de tiers arrêtent l'export, sauf celles que l'écran laisse passer.
    ''' </summary>
    Public NotInheritable Class ExportOctagri

        ''' <summary>
        ''' The private constructor leaves only the shared export method; the class is never
        ''' instantiated.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Checks every invoice for tiers anomalies while building the CSV text. It writes the zip
        ''' only when no anomaly remains after removing the ignored ones. On failure it returns the
        ''' result with only its error messages filled.
        ''' </summary>
        Public Shared Function ExporterOctagri(demande As DemandeFacturation, dossier As String, anomaliesIgnorees As AnomalieTiersSet) As ExportFactureResult
            Dim r As New ExportFactureResult
            ' When the caller passes Nothing, a new AnomalieTiersSet is used in its place.
            Dim ignorees = If(anomaliesIgnorees, New AnomalieTiersSet)
            ' The header names the 13 columns, in the order of the 13 values handed to
            ' ExportMuse.Ligne for each article.
            Dim commandes As New StringBuilder("Demande;Facture;CodeEntreprise;Destinataire;CodePostal;Commune;Libelle;Nombre;MontantUnitHT;TauxTva;HT;TVA;TTC" & vbCrLf)
            ' Sorting by tiers number, then by invoice id, fixes the order of both the CSV lines
            ' and the error messages.
            For Each f In demande.Factures.OrderBy(Function(x) x.NumTiers).ThenBy(Function(x) x.IdFacture)
                Dim code = f.CodeOctagri
                Dim anomalies As New List(Of AnomalieTiers)
                ' A missing code and an unknown code are exclusive: the company lookup runs only
                ' when a code is present.
                If String.IsNullOrEmpty(code) Then
                    anomalies.Add(AnomalieTiers.SansCodeOctagri)
                ElseIf EntrepriseOctagri.GetEntreprise(code) Is Nothing Then
                    anomalies.Add(AnomalieTiers.EntrepriseInconnue)
                End If
                ' A postal code or commune made only of whitespace counts as missing.
                If String.IsNullOrWhiteSpace(f.CodePostal) OrElse String.IsNullOrWhiteSpace(f.Commune) Then anomalies.Add(AnomalieTiers.SansAdresseFacturation)
                ' Each anomaly not ignored becomes one message, for example "label (tiers number)
                ' : SansCodeOctagri".
                For Each a In anomalies.Where(Function(x) Not ignorees.Ignore(x))
                    r.Erreurs.Add(f.LibelleNumeroFactureComplet & " (" & f.NumTiers & ") : " & a.ToString)
                Next
                ' Article lines are added even for invoices with anomalies, including ignored
                ' ones, where the code may be empty.
                For Each a In f.Articles.ActiveItems
                    commandes.AppendLine(ExportMuse.Ligne(demande.LibelleNumeroDemandeComplet, f.LibelleNumeroFactureComplet, code, f.Destinataire1, f.CodePostal, f.Commune,
                                                          a.TarifArticleLibelle, ExportMuse.Nombre(a.NombreElement), ExportMuse.Nombre(a.MontantUnitBrutHT),
                                                          ExportMuse.Nombre(a.TarifArticleTauxTva), ExportMuse.Nombre(a.NetHT), ExportMuse.Nombre(a.NetTva), ExportMuse.Nombre(a.NetTTC)))
                Next
            Next
            ' Any remaining error shows all messages in one warning and returns before the folder
            ' or the file is touched.
            If r.Erreurs.Count > 0 Then
                UserMessage.MessageWarning("Anomalies de tiers", String.Join(Environment.NewLine, r.Erreurs))
                Return r
            End If
            Directory.CreateDirectory(dossier)
            Dim chemin = Path.Combine(dossier, "OCTAGRI_" & demande.LibelleNumeroDemandeComplet & "_" & Date.Now.ToString("yyyyMMddHHmmss") & ".zip")
            ' The archive is closed before the file stream, so the zip is complete on disk once
            ' the Using block ends.
            Using fs = File.Create(chemin), zip As New ZipArchive(fs, ZipArchiveMode.Create)
                ExportMuse.Ecrire(zip, "COMMANDES.csv", commandes.ToString)
            End Using
            ' ZipFile and Passed are set only after the archive has been written and closed.
            r.ZipFile = New FileInfo(chemin)
            r.Passed = True
            Return r
        End Function

    End Class

End Namespace
