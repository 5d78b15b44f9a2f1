Imports GallaTor.Objets.Editions
Imports Lordaren.Apps.GestIpg
Imports Lordaren.Facturation.Objets
Imports Microsoft.Extensions.DependencyInjection

Namespace Global.Lordaren.Facturation.Editions.Etats

    ''' <summary>
    ''' La liste de factures titrées : une ligne par facture avec son titre, son tiers, sa prestation et ce qui en est
    ''' payé, par numéro de tiers ou par numéro de titre, puis le nombre et les totaux.
    ''' </summary>
    Public Class ListeFacturesTitres
        Inherits BaseEtat

        ''' <summary>
        ''' Custom pattern with a literal euro sign whose separators follow the current culture, so
        ''' 1234.5 prints as "1,234.50 €" under an English culture.
        ''' </summary>
        Private Const FORMAT_MONTANT As String = "#,##0.00 €"

        Private ReadOnly _Factures As FacturePaiementMuseCollection
        Private ReadOnly _Tri As TriListe
        ''' <summary>
        ''' Set only by the services constructor; Composer prints the author line only when it is
        ''' non-empty.
        ''' </summary>
        Private ReadOnly _Utilisateur As String

        Public Sub New(factures As FacturePaiementMuseCollection, imprimante As String, nombreCopies As Integer, tri As TriListe)
            MyBase.New(imprimante, nombreCopies)
            ArgumentNullException.ThrowIfNull(factures, NameOf(factures))
            _Factures = factures
            _Tri = tri
        End Sub

        ''' <summary>La liste, imprimée au nom de l'utilisateur connecté des services.</summary>
        Public Sub New(services As IServiceProvider, factures As FacturePaiementMuseCollection, imprimante As String, nombreCopies As Integer, tri As TriListe)
            Me.New(factures, imprimante, nombreCopies, tri)
            ' Each step is null-conditional, so a missing provider, settings service or user
            ' leaves the name Nothing instead of throwing, and the list prints without an author
            ' line.
            _Utilisateur = services?.GetService(Of GestIpgRuntimeSettings)()?.User?.NomPrenom
        End Sub

        Public Overrides ReadOnly Property Titre As String
            Get
                ' The organisme and year come from the first invoice alone, so the title assumes
                ' the whole collection shares them; an empty collection gets the bare title.
                If _Factures.Count = 0 Then Return "Liste de factures avec titres"
                Return _Factures(0).Organisme?.LibelleCourt & " - Liste de factures avec titres - Année " & _Factures(0).Annee?.Notation4Chiffres
            End Get
        End Property

        Private Function Triees() As IEnumerable(Of FacturePaiementMuse)
            ' TriListe gives one value several names (1 is RefTiers, NumTiers and NumeroTiers; 3
            ' is NumTitre and NumeroTitre), so each case covers its aliases; IdFacture is the last
            ' key so ties keep a fixed order.
            Select Case _Tri
                Case TriListe.NumTiers
                    Return _Factures.OrderBy(Function(f) f.NumTiers).ThenBy(Function(f) f.NumDetenteur).ThenBy(Function(f) f.IdFacture)
                Case TriListe.NumTitre
                    Return _Factures.OrderBy(Function(f) f.CodeAnneeTitre).ThenBy(Function(f) f.NumeroTitre).ThenBy(Function(f) f.IdFacture)
                ' Aucun and Alphabetique land here, and the rows keep collection order.
                Case Else
                    Return _Factures
            End Select
        End Function

        Protected Overrides Sub Composer(document As EtatDocument)
            If Not String.IsNullOrEmpty(_Utilisateur) Then document.Paragraphe("Liste établie par " & _Utilisateur)
            If _Factures.Count = 0 Then
                document.Paragraphe("Aucune facture.")
                Return
            End If
            ' An unset DateTitre equals Nothing, the default Date, and prints as an empty cell
            ' instead of 01/01/0001.
            Dim lignes = Triees().Select(Function(f) New String() {
                f.LibelleNumeroTitre, If(f.DateTitre = Nothing, "", f.DateTitre.ToString("dd/MM/yyyy")), f.IdentifiantTiers, f.DenominationTiers,
                f.CommuneTiers, f.LibelleTypePrestation, f.TotalTtc.ToString(FORMAT_MONTANT), f.TotalPaye.ToString(FORMAT_MONTANT),
                f.RestePayer.ToString(FORMAT_MONTANT), f.LibelleStatutCourt}).ToList
            ' Indexes 6, 7 and 8 are the three amount columns of the header.
            document.Tableau({"N° titre", "Date titre", "Tiers", "Nom", "Commune", "Prestation", "Total TTC", "Payé", "Reste à payer", "Statut"}, lignes, 6, 7, 8)
            ' Summed over the unsorted collection; sorting changes only row order, so these totals
            ' match the table.
            document.Paragraphe("Nombre de factures : " & _Factures.Count &
                                " - Total TTC : " & _Factures.Sum(Function(f) f.TotalTtc).ToString(FORMAT_MONTANT) &
                                " - Payé : " & _Factures.Sum(Function(f) f.TotalPaye).ToString(FORMAT_MONTANT) &
                                " - Reste à payer : " & _Factures.Sum(Function(f) f.RestePayer).ToString(FORMAT_MONTANT))
        End Sub

    End Class

End Namespace
