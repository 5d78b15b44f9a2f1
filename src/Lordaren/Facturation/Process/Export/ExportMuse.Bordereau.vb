Imports System.IO
Imports System.Text
Imports GallaTor.UI.Core
Imports Lordaren.Facturation.Objets

Namespace Global.Lordaren.Facturation.Process.Export

    ' L'export Muse d'un bordereau d'encaissement : ses factures (comme une demande), puis ses encaissements une fois
    ' que chaque facture a reçu son titre.
    Partial Public Class ExportMuse

        Private ReadOnly _Bordereau As Bordereau

        Public Sub New(bordereau As Bordereau)
            ArgumentNullException.ThrowIfNull(bordereau, NameOf(bordereau))
            _Bordereau = bordereau
        End Sub

        Private ReadOnly Property FacturesExport As FactureCollection
            Get
                Return If(_Demande IsNot Nothing, _Demande.Factures, _Bordereau.Factures)
            End Get
        End Property

        ''' <summary>Le numéro de la demande ou du bordereau exporté.</summary>
        Private ReadOnly Property LibellePiece As String
            Get
                Return If(_Demande IsNot Nothing, _Demande.LibelleNumeroDemandeComplet, _Bordereau.LibelleNumeroBordereauComplet)
            End Get
        End Property

        ''' <summary>
        ''' Écrit dans le dossier le fichier des encaissements du bordereau (séparé par des points-virgules) : un
        ''' paiement par ligne, avec le titre de sa facture ; rend le fichier, ou Nothing (et le dit) quand le bordereau
        ''' est déjà encaissé ou qu'aucun de ses paiements n'a de titre.
        ''' </summary>
        Public Function ExporterInterfaceEncaissements(dossier As String) As FileInfo
            If _Bordereau.HasEncaissementCompta Then
                UserMessage.MessageWarning("Export des encaissements", "Le bordereau {0} est déjà encaissé en comptabilité.", _Bordereau.LibelleNumeroBordereauComplet)
                Return Nothing
            End If
            Dim factures = _Bordereau.Factures.Where(Function(f) f.Titre IsNot Nothing).ToDictionary(Function(f) f.IdFacture)
            Dim lignes As New StringBuilder("Bordereau;AnneeTitre;NumeroTitre;DateTitre;NumTiers;Destinataire;DatePaiement;ModePaiement;Montant" & vbCrLf)
            Dim n = 0
            For Each p In _Bordereau.Paiements.OrderBy(Function(x) x.IdPaiement)
                Dim f As Facture = Nothing
                If Not factures.TryGetValue(p.CodeFacture, f) Then Continue For
                lignes.AppendLine(Ligne(_Bordereau.LibelleNumeroBordereauComplet, f.Titre.CodeAnneeTitre, f.Titre.NumeroTitre.ToString(Globalization.CultureInfo.InvariantCulture),
                                        If(f.Titre.DateTitre = Date.MinValue, "", f.Titre.DateTitre.ToString("dd/MM/yyyy")), f.NumTiers, f.Destinataire1,
                                        p.DatePaiement.ToString("dd/MM/yyyy"), p.CodeTypePaiement, Nombre(p.MontantPaye)))
                n += 1
            Next
            If n = 0 Then
                UserMessage.MessageWarning("Export des encaissements", "Aucun paiement du bordereau {0} n'a de titre : rien à encaisser.", _Bordereau.LibelleNumeroBordereauComplet)
                Return Nothing
            End If
            Directory.CreateDirectory(dossier)
            Dim chemin = Path.Combine(dossier, "MUSE_ENCAIS_" & _Bordereau.LibelleNumeroBordereauComplet & "_" & Date.Now.ToString("yyyyMMddHHmmss") & ".csv")
            File.WriteAllText(chemin, lignes.ToString, New UTF8Encoding(False))
            Return New FileInfo(chemin)
        End Function

    End Class

End Namespace
