Imports GallaTor.Objets.Editions
Imports Lordaren.Facturation.Objets

Namespace Global.Lordaren.Facturation.Editions.Etats

    ''' <summary>Les modèles du bordereau de reversement ATM imprimé.</summary>
    Public Enum ModeleBordereauAtm
        ''' <summary>Les imputations de C.V.O reversées, puis les factures.</summary>
        Complet = 0
        ''' <summary>Les imputations de C.V.O reversées seulement.</summary>
        Synthese = 1
    End Enum

    ''' <summary>
    ''' Le bordereau de reversement de C.V.O à l'A.T.M imprimé : les imputations de C.V.O de ses factures, puis (modèle
    ''' complet, sauf page de garde seule) ses factures.
    ''' </summary>
    Public Class BordereauAtmEtat
        Inherits BaseEtat

        ''' <summary>
        ''' The bordereau whose factures feed both sections. Composer reads it again on each call,
        ''' and the constructor rejects Nothing.
        ''' </summary>
        Private ReadOnly _Bordereau As BordereauAtm
        ''' <summary>
        ''' With Synthese, Composer stops after the C.V.O section. With Complet, it goes on to the
        ''' factures unless only the cover page is asked for.
        ''' </summary>
        Private ReadOnly _Modele As ModeleBordereauAtm
        ''' <summary>
        ''' When true, only the C.V.O section is written, whatever the modèle.
        ''' </summary>
        Private ReadOnly _UniquementPageGarde As Boolean

        Public Sub New(bordereau As BordereauAtm, imprimante As String, nombreCopies As Integer, modele As ModeleBordereauAtm, uniquementPageGarde As Boolean)
            MyBase.New(imprimante, nombreCopies)
            ' The null check comes after MyBase.New, which must be the first statement of a VB
            ' constructor. A null bordereau throws ArgumentNullException before any field is set.
            ArgumentNullException.ThrowIfNull(bordereau, NameOf(bordereau))
            _Bordereau = bordereau
            _Modele = modele
            _UniquementPageGarde = uniquementPageGarde
        End Sub

        Public Overrides ReadOnly Property Titre As String
            Get
                ' A missing Organisme or AnneeComptable yields Nothing through ?., which & joins
                ' as an empty string. The title then keeps its fixed text with a blank part
                ' instead of throwing.
                Return _Bordereau.Organisme?.LibelleCourt & " - Bordereau reversement A.T.M n° " & _Bordereau.LibelleNumeroBordereauAtmComplet &
                       " - Exercice " & _Bordereau.AnneeComptable?.Notation4Chiffres
            End Get
        End Property

        Protected Overrides Sub Composer(document As EtatDocument)
            ' Each line of the bordereau carries one facture. The list is built once so that both
            ' sections read the same factures in the same order.
            Dim factures = _Bordereau.Factures.Select(Function(b) b.Facture).ToList
            EcrireCvo(document, factures)
            ' Both flags lead to the same early return. The C.V.O section is always written, and
            ' the factures section only for Complet without cover page only.
            If _UniquementPageGarde OrElse _Modele = ModeleBordereauAtm.Synthese Then Return
            EcrireFactures(document, factures)
        End Sub

        ''' <summary>Les imputations de C.V.O des factures et leur total.</summary>
        Friend Shared Sub EcrireCvo(document As EtatDocument, factures As List(Of Facture))
            ' Of the imputations built from all the factures, only those flagged IsCvo are printed
            ' and summed.
            Dim cvo = New BilanImputationComptaDictionary(factures).Values.Where(Function(i) i.IsCvo).ToList
            document.Section("C.V.O")
            ' The trailing 1, 2, 3 point, counting Compte as 0, at the Pièces, Total HT and TVA
            ' columns.
            document.Tableau({"Compte", "Pièces", "Total HT", "TVA"},
                             cvo.Select(Function(i) New String() {i.LibelleComplet, i.NombrePieceComptables.ToString, i.SommeHT.ToString("C2"), i.SommeTva.ToString("C2")}), 1, 2, 3)
            ' The count covers every facture, C.V.O or not. The total adds HT and TVA of each
            ' C.V.O imputation: 100 + 20 and 50 + 10 give 180 in currency format. With no C.V.O
            ' imputation, Sum gives 0.
            document.Paragraphe(factures.Count & " facture(s) - C.V.O : " & cvo.Sum(Function(i) i.SommeHT + i.SommeTva).ToString("C2"))
        End Sub

        ''' <summary>
        ''' Friend Shared so the transfert bordereau below writes the same factures table. The
        ''' trailing 4 points at Total TTC.
        ''' </summary>
        Friend Shared Sub EcrireFactures(document As EtatDocument, factures As List(Of Facture))
            document.Section("Factures")
            document.Tableau({"N° tiers", "Destinataire", "Facture", "Titre", "Total TTC"},
                             factures.Select(Function(f) New String() {f.NumTiers, f.Destinataire1, f.LibelleNumeroFactureComplet, f.LibelleNumeroTitre, f.TotalTtc.ToString("C2")}), 4)
        End Sub

    End Class

    ''' <summary>Le bordereau de transfert de la dette de C.V.O à l'A.T.M imprimé : comme un reversement, sur ses cotisations.</summary>
    Public Class BordereauTransDetteAtmEtat
        Inherits BaseEtat

        Private ReadOnly _Bordereau As BordereauTransDetteAtm
        Private ReadOnly _UniquementPageGarde As Boolean

        Public Sub New(bordereau As BordereauTransDetteAtm, imprimante As String, nombreCopies As Integer, uniquementPageGarde As Boolean)
            MyBase.New(imprimante, nombreCopies)
            ArgumentNullException.ThrowIfNull(bordereau, NameOf(bordereau))
            _Bordereau = bordereau
            _UniquementPageGarde = uniquementPageGarde
        End Sub

        ''' <summary>
        ''' Same rule as the reversement title: a missing Organisme or exercice leaves a blank part
        ''' rather than an error.
        ''' </summary>
        Public Overrides ReadOnly Property Titre As String
            Get
                Return _Bordereau.Organisme?.LibelleCourt & " - Bordereau transfert C.V.O à l'A.T.M n° " & _Bordereau.LibelleNumeroBordereauTransDetteAtmComplet &
                       " - Exercice " & _Bordereau.AnneeComptable?.Notation4Chiffres
            End Get
        End Property

        Protected Overrides Sub Composer(document As EtatDocument)
            ' Here the factures come from the bordereau's cotisations, then go through the same
            ' two writers as a reversement.
            Dim factures = _Bordereau.Cotisations.Select(Function(c) c.Facture).ToList
            BordereauAtmEtat.EcrireCvo(document, factures)
            ' There is no modèle choice: the factures section is written unless only the cover
            ' page is asked for.
            If Not _UniquementPageGarde Then BordereauAtmEtat.EcrireFactures(document, factures)
        End Sub

    End Class

End Namespace
