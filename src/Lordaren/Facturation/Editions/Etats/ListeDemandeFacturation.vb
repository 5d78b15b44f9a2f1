Imports GallaTor.Objets.Editions
Imports Lordaren.Facturation.Objets

Namespace Global.Lordaren.Facturation.Editions.Etats

    ''' <summary>
    ''' La demande de facturation imprimée pour la comptabilité : une page de garde (la demande, ses totaux, ses
    ''' imputations comptables et ses tarifs), puis, sauf page de garde seule, une ligne par facture.
    ''' </summary>
    Public Class ListeDemandeFacturation
        Inherits BaseEtat

        Private ReadOnly _Demande As DemandeFacturation
        ''' <summary>
        ''' When true, the factures list is skipped and only the cover page with its two tables is
        ''' printed.
        ''' </summary>
        Private ReadOnly _UniquementPageGarde As Boolean

        Public Sub New(demande As DemandeFacturation, imprimante As String, nombreCopies As Integer, uniquementPageGarde As Boolean)
            MyBase.New(imprimante, nombreCopies)
            ArgumentNullException.ThrowIfNull(demande, NameOf(demande))
            _Demande = demande
            _UniquementPageGarde = uniquementPageGarde
        End Sub

        Public Overrides ReadOnly Property Titre As String
            Get
                ' A missing Organisme or Annee leaves a blank part of the title through ?. instead
                ' of throwing.
                Return _Demande.Organisme?.LibelleCourt & " - Demande de facturation n° " & _Demande.LibelleNumeroDemandeComplet &
                       " - Exercice " & _Demande.Annee?.Notation4Chiffres
            End Get
        End Property

        Protected Overrides Sub Composer(document As EtatDocument)
            Dim d = _Demande
            ' Called before any total, imputation or tarif of the demande is read below.
            d.LoadStatitiques(False)
            document.Section("Demande")
            document.Paragraphe("Type : " & d.LibelleTypeFacture & " - Objet : " & d.LibelleObjet)
            document.Paragraphe("Créée le " & d.DateCreation.ToString("dd/MM/yyyy") &
                                If(d.HasValidation, " - validée le " & d.DateValidation.ToString("dd/MM/yyyy"), " - non validée"))
            ' A due date equal to DateOnly.MinValue is treated as unset, so no prélèvement line is
            ' printed. DateReglement is printed without such a check.
            If d.EstDemandePrelevement AndAlso d.DateEcheance <> DateOnly.MinValue Then
                document.Paragraphe("Prélèvement le " & d.DateEcheance.ToString("dd/MM/yyyy") & ", réglé le " & d.DateReglement.ToString("dd/MM/yyyy"))
            End If
            If Not String.IsNullOrEmpty(d.Observations) Then document.Paragraphe(d.Observations)
            ' One summary line: e.g. 12 facture(s), then HT, TVA and TTC totals in currency
            ' format.
            document.Paragraphe(d.NombreFactures & " facture(s) - Total HT " & d.TotalHT.ToString("C2") & " - TVA " & d.TotalTva.ToString("C2") & " - Total TTC " & d.TotalTtc.ToString("C2"))
            document.Section("Imputations comptables")
            ' Taux TVA is printed as a percentage with two decimals (0.2 gives 20,00 % in French
            ' culture). The trailing 2, 3, 4 point at Pièces, Total HT and TVA.
            document.Tableau({"Compte", "Taux TVA", "Pièces", "Total HT", "TVA"},
                             d.ImputationsComptables.Values.Select(Function(i) New String() {i.LibelleComplet, i.TauxTva.ToString("P2"), i.NombrePieceComptables.ToString, i.SommeHT.ToString("C2"), i.SommeTva.ToString("C2")}), 2, 3, 4)
            document.Section("Tarifs")
            ' Tarifs are sorted by IdTarifArticle. Format "0.##" drops trailing zeros: 3 prints
            ' "3", 2.5 prints "2.5", 1.257 prints "1.26" in invariant notation.
            document.Tableau({"Tarif", "Nombre", "Total HT", "TVA", "Total TTC"},
                             d.Tarifications.Values.OrderBy(Function(t) t.IdTarifArticle).Select(Function(t) New String() {t.Libelle, t.Nombre.ToString("0.##"), t.TotalHT.ToString("C2"), t.TotalTva.ToString("C2"), t.TotalTtc.ToString("C2")}), 1, 2, 3, 4)
            If _UniquementPageGarde Then Return
            document.Section("Factures")
            ' Factures are sorted by tiers number, then IdFacture for a stable order within one
            ' tiers. The trailing 5, 6, 7 point at the three amount columns.
            document.Tableau({"N° tiers", "Destinataire", "Commune", "Facture", "Prestation", "Total HT", "TVA", "Total TTC"},
                             d.Factures.OrderBy(Function(f) f.NumTiers).ThenBy(Function(f) f.IdFacture).Select(Function(f) New String() {
                                 f.NumTiers, f.Destinataire1, f.Commune, f.LibelleNumeroFactureComplet, f.LibelleTypePrestation,
                                 f.TotalHT.ToString("C2"), f.TotalTva.ToString("C2"), f.TotalTtc.ToString("C2")}), 5, 6, 7)
        End Sub

    End Class

End Namespace
