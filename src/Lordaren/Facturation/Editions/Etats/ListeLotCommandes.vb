Imports GallaTor.Objets.Editions
Imports Lordaren.Facturation.Objets

Namespace Global.Lordaren.Facturation.Editions.Etats

    ''' <summary>L'ordre des lignes d'une liste : par numéro de tiers, par nom, par numéro de titre.</summary>
    Public Enum TriListe
        Aucun = 0
        RefTiers = 1
        NumTiers = 1
        NumeroTiers = 1
        Alphabetique = 2
        NumTitre = 3
        NumeroTitre = 3
    End Enum

    ''' <summary>
    ''' La liste des commandes d'un lot (ou des commandes en cours) : une ligne par commande avec le tiers, la
    ''' prestation, le type de facture et les montants, puis le total du lot.
    ''' </summary>
    Public Class ListeLotCommandes
        Inherits BaseEtat

        Private ReadOnly _Lot As LotCde
        Private ReadOnly _Tri As TriListe

        Public Sub New(lot As LotCde, imprimante As String, nombreCopies As Integer, tri As TriListe)
            MyBase.New(imprimante, nombreCopies)
            ArgumentNullException.ThrowIfNull(lot, NameOf(lot))
            _Lot = lot
            _Tri = tri
        End Sub

        Public Overrides ReadOnly Property Titre As String
            Get
                Return _Lot.Organisme?.LibelleCourt & " - " &
                       If(_Lot.IdLotCommande <= 0, "Commandes en cours", "Lot n° " & _Lot.LibelleNumeroLotComplet) &
                       " - " & _Lot.LibelleCategorieLot & " - Campagne " & _Lot.Annee?.Notation4Chiffres
            End Get
        End Property

        ''' <summary>Les commandes dans l'ordre demandé : par nom du tiers, sinon par numéro de tiers.</summary>
        Private Function Commandes() As IEnumerable(Of Commande)
            If _Tri = TriListe.Alphabetique Then Return _Lot.Commandes.OrderBy(Function(c) c.DenominationTiers).ThenBy(Function(c) c.IdCommande)
            Return _Lot.Commandes.OrderBy(Function(c) c.NumTiers).ThenBy(Function(c) c.IdCommande)
        End Function

        Protected Overrides Sub Composer(document As EtatDocument)
            If _Lot.IdLotCommande > 0 Then
                document.Paragraphe("Créé le " & _Lot.DateCreation.ToShortDateString &
                                    If(String.IsNullOrEmpty(_Lot.ReferenceExterne), "", " - Référence : " & _Lot.ReferenceExterne))
                If Not String.IsNullOrEmpty(_Lot.Commentaire) Then document.Paragraphe(_Lot.Commentaire)
            End If
            Dim liste = Commandes().ToList
            If liste.Count = 0 Then
                document.Paragraphe("Aucune commande.")
                Return
            End If
            Dim lignes = liste.Select(Function(c) New String() {
                c.IdentifiantTiers, c.DenominationTiers, c.CommuneTiers, c.LibelleNumeroCommande, c.LibelleTypePrestation,
                c.LibelleTypeFacture, c.TotalHT.ToString("C2"), c.TotalTva.ToString("C2"), c.TotalTtc.ToString("C2")}).ToList
            lignes.Add({"", "Total (" & liste.Count & " commande(s))", "", "", "", "",
                        liste.Sum(Function(c) c.TotalHT).ToString("C2"), liste.Sum(Function(c) c.TotalTva).ToString("C2"), liste.Sum(Function(c) c.TotalTtc).ToString("C2")})
            document.Tableau({"N° tiers", "Tiers", "Commune", "Commande", "Prestation", "Type de facture", "Total HT", "TVA", "Total TTC"}, lignes, 6, 7, 8)
        End Sub

    End Class

End Namespace
