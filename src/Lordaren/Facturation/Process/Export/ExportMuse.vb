Imports System.IO
Imports System.IO.Compression
Imports System.Net.Mail
Imports System.Text
Imports GallaTor.UI.Core
Imports Lordaren.Apps.GestIpg
Imports Lordaren.Authentication.Entities
Imports Lordaren.Facturation.Objets
Imports Lordaren.InterServices.Objets
Imports Microsoft.Extensions.DependencyInjection

Namespace Global.Lordaren.Facturation.Process.Export

    ''' <summary>Ce qu'un export a produit : réussi ou non, le fichier zip, les tiers que la comptabilité doit créer.</summary>
    Public Class ExportFactureResult

        ''' <summary>
        ''' Stays False unless ExporterInterfaceFacture reaches the end and has written the zip. An
        ''' export with no invoices leaves it False, with no ZipFile.
        ''' </summary>
        Public Property Passed As Boolean
        Public Property ZipFile As FileInfo
        ''' <summary>
        ''' One entry per distinct NumTiers in the export, as "NumTiers Destinataire1".
        ''' EnvoyerMailFichierExport lists these entries in the mail body.
        ''' </summary>
        Public Property TiersExternes As New List(Of String)
        Public Property Erreurs As New List(Of String)

    End Class

    ''' <summary>
    ''' L'interface des factures d'une demande validée vers la comptabilité Muse : un fichier des tiers et un fichier
    ''' des lignes de facture (séparés par des points-virgules), réunis dans un zip, que l'on envoie par courriel.
    ''' </summary>
    Partial Public Class ExportMuse

        ''' <summary>
        ''' Nothing when the instance was built from a bordereau. FacturesExport, LibellePiece and
        ''' the Demande columns of the export all branch on this field.
        ''' </summary>
        Private ReadOnly _Demande As DemandeFacturation

        Public Sub New(demande As DemandeFacturation)
            ArgumentNullException.ThrowIfNull(demande, NameOf(demande))
            _Demande = demande
        End Sub

        ''' <summary>Les erreurs trouvées par le dernier ValiderTiers.</summary>
        Public ReadOnly Property Erreurs As New List(Of String)

        ''' <summary>Chaque facture doit avoir un numéro de tiers, un destinataire et une adresse complète ; dit à l'utilisateur ce qui manque.</summary>
        Public Function ValiderTiers() As Boolean
            ' Cleared first so that each call reports only the problems found by that call.
            Erreurs.Clear()
            For Each f In FacturesExport
                Dim manque As New List(Of String)
                If String.IsNullOrWhiteSpace(f.NumTiers) Then manque.Add("numéro de tiers")
                If String.IsNullOrWhiteSpace(f.Destinataire1) Then manque.Add("destinataire")
                ' Both postal code and commune are required. For example, a filled CodePostal with
                ' a blank Commune adds "adresse". The street line is not checked.
                If String.IsNullOrWhiteSpace(f.CodePostal) OrElse String.IsNullOrWhiteSpace(f.Commune) Then manque.Add("adresse")
                ' One entry per incomplete invoice, in the form "<invoice label> : destinataire,
                ' adresse".
                If manque.Count > 0 Then Erreurs.Add(f.LibelleNumeroFactureComplet & " : " & String.Join(", ", manque))
            Next
            If Erreurs.Count = 0 Then Return True
            UserMessage.MessageWarning("Tiers incomplets", "Les factures suivantes ne peuvent pas être transmises :" & Environment.NewLine & String.Join(Environment.NewLine, Erreurs))
            Return False
        End Function

        ''' <summary>Écrit le zip de l'interface dans le dossier ; nombreMax limite le nombre de factures (0 : toutes).</summary>
        Public Function ExporterInterfaceFacture(dossier As String, nombreMax As Integer) As ExportFactureResult
            Dim r As New ExportFactureResult
            ' Sorting by NumTiers, then IdFacture, fixes both which invoices nombreMax keeps and
            ' the order of the CSV rows.
            Dim factures = FacturesExport.OrderBy(Function(f) f.NumTiers).ThenBy(Function(f) f.IdFacture).ToList
            ' Only a positive limit applies. For example, nombreMax 2 with five invoices keeps the
            ' first two in sorted order, while 0 or a negative value keeps all.
            If nombreMax > 0 Then factures = factures.Take(nombreMax).ToList
            If factures.Count = 0 Then
                r.Erreurs.Add("La demande ne contient aucune facture.")
                Return r
            End If
            Dim tiers As New StringBuilder("NumTiers;Destinataire;Complement;Adresse;CodePostal;Commune;Pays" & vbCrLf)
            ' One TIERS row per NumTiers, using the address of that tier's first invoice in sorted
            ' order (lowest IdFacture). Invoices with a Nothing NumTiers form a single group.
            For Each f In factures.GroupBy(Function(x) x.NumTiers).Select(Function(g) g.First)
                tiers.AppendLine(Ligne(f.NumTiers, f.Destinataire1, f.ComplementAdresse, f.AdresseVoie, f.CodePostal, f.Commune, f.Pays))
                r.TiersExternes.Add(f.NumTiers & " " & f.Destinataire1)
            Next
            Dim lignes As New StringBuilder("Demande;TypeFacture;Regroupement;Echeance;Facture;NumTiers;Libelle;Nombre;MontantUnitHT;TauxTva;HT;TVA;TTC" & vbCrLf)
            ' Empty for a bordereau export, or when the demand's DateEcheance is
            ' DateOnly.MinValue.
            Dim echeance = If(_Demande Is Nothing OrElse _Demande.DateEcheance = DateOnly.MinValue, "", _Demande.DateEcheance.ToString("dd/MM/yyyy"))
            For Each f In factures
                ' Only active articles become lines. An invoice without any still gets its TIERS
                ' row but no FACTURES row.
                For Each a In f.Articles.ActiveItems
                    lignes.AppendLine(Ligne(LibellePiece, _Demande?.TypeFacture, _Demande?.ModeRegroupementFactures, echeance,
                                            f.LibelleNumeroFactureComplet, f.NumTiers, a.TarifArticleLibelle, Nombre(a.NombreElement), Nombre(a.MontantUnitBrutHT),
                                            Nombre(a.TarifArticleTauxTva), Nombre(a.NetHT), Nombre(a.NetTva), Nombre(a.NetTTC)))
                Next
            Next
            Directory.CreateDirectory(dossier)
            Dim nom = "MUSE_" & LibellePiece & "_" & Date.Now.ToString("yyyyMMddHHmmss") & ".zip"
            Dim chemin = Path.Combine(dossier, nom)
            ' The zip is declared second, so it is disposed before the stream, which writes its
            ' central directory into the file. The FileInfo is built only after both are closed.
            Using fs = File.Create(chemin), zip As New ZipArchive(fs, ZipArchiveMode.Create)
                Ecrire(zip, "TIERS.csv", tiers.ToString)
                Ecrire(zip, "FACTURES.csv", lignes.ToString)
            End Using
            r.ZipFile = New FileInfo(chemin)
            r.Passed = True
            Return r
        End Function

        Friend Shared Sub Ecrire(zip As ZipArchive, nom As String, contenu As String)
            ' Encoding.UTF8 makes the StreamWriter write a byte-order mark at the start of each
            ' entry. The encaissements file uses UTF8Encoding(False), which writes none.
            Using w As New StreamWriter(zip.CreateEntry(nom).Open(), Encoding.UTF8)
                w.Write(contenu)
            End Using
        End Sub

        Friend Shared Function Ligne(ParamArray valeurs As String()) As String
            ' Nothing becomes an empty string, semicolons become commas, and CR or LF become
            ' spaces, so each record stays one line with a fixed field count. For example, "A;B"
            ' becomes "A,B". No quoting is applied.
            Return String.Join(";", valeurs.Select(Function(v) If(v, "").Replace(";", ",").Replace(vbCr, " ").Replace(vbLf, " ")))
        End Function

        Friend Shared Function Nombre(d As Decimal) As String
            ' Uses invariant culture with a dot separator and two to four decimals. For example, 3
            ' gives "3.00", 12.5 gives "12.50", and 1.23456 gives "1.2346".
            Return d.ToString("0.00##", Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Envoie le fichier à la comptabilité (paramètre MAJ_RESTE_MAIL_DEST ; en mode test au concepteur) par le
        ''' serveur SMTP des réglages, l'utilisateur en copie ; le courriel liste les tiers de l'export.
        ''' </summary>
        Public Shared Function EnvoyerMailFichierExport(services As IServiceProvider, utilisateur As User, sujet As String, message As String,
                                                        fichier As FileInfo, tiersExternes As List(Of String)) As Boolean
            ' GetRequiredService throws if the settings are not registered. This call is outside
            ' the Try, so that exception reaches the caller.
            Dim settings = services.GetRequiredService(Of GestIpgRuntimeSettings)()
            Dim dest = If(GallaTor.Config.ApplicationContext.ModeTest, settings.MailConcepteur, RefParamDivers.GetTexteParam("MAJ_RESTE_MAIL_DEST"))
            ' With no recipient, nothing is sent and the function returns False.
            If String.IsNullOrWhiteSpace(dest) Then Return False
            Try
                Using mail As New MailMessage()
                    mail.From = New MailAddress(If(String.IsNullOrWhiteSpace(settings.MailConcepteur), "facturation@localhost", settings.MailConcepteur))
                    ' A malformed recipient raises FormatException, which neither Catch clause
                    ' below handles.
                    mail.To.Add(dest)
                    mail.Subject = sujet
                    mail.IsBodyHtml = True
                    Dim corps = message
                    If tiersExternes IsNot Nothing AndAlso tiersExternes.Count > 0 Then
                        ' Each tier is HTML-encoded because the body is HTML. The message itself
                        ' is added as given, so the caller supplies it as HTML.
                        corps &= "<BR/>Tiers de ce fichier :<BR/>" & String.Join("<BR/>", tiersExternes.Select(Function(t) Net.WebUtility.HtmlEncode(t)))
                    End If
                    mail.Body = corps
                    If fichier IsNot Nothing Then mail.Attachments.Add(New Attachment(fichier.FullName))
                    Using client = settings.ClientSmtp
                        client.Send(mail)
                    End Using
                End Using
                Return True
            Catch ex As SmtpException
                Trace.WriteLine(ex.Message)
                Return False
            Catch ex As InvalidOperationException
                Trace.WriteLine(ex.Message)
                Return False
            End Try
        End Function

    End Class

End Namespace
