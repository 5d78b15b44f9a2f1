Imports GallaTor.Objets.Editions
Imports Lordaren.Facturation.Objets

Namespace Global.Lordaren.Facturation.Editions.Etats

    ''' <summary>
    ''' La liste d'un lot de paiements : ses caractéristiques, puis ses factures dans leur ordre (tiers, commande,
    ''' prestation, montant TTC), leur nombre et leur total.
    ''' </summary>
    Public Class ListeLotPaiements
        Inherits BaseEtat

        ''' <summary>
        ''' Two decimals with a literal euro sign; separators follow the current culture, so 1500
        ''' prints as "1,500.00 €" under an English culture.
        ''' </summary>
        Private Const FORMAT_MONTANT As String = "#,##0.00 €"

        ''' <summary>
        ''' Only the lot's header data is kept here; its invoices are loaded by IdLotPaiements each
        ''' time Composer runs.
        ''' </summary>
        Private ReadOnly _Lot As LotPaiements

        Public Sub New(lot As LotPaiements, imprimante As String, nombreCopies As Integer)
            MyBase.New(imprimante, nombreCopies)
            ArgumentNullException.ThrowIfNull(lot, NameOf(lot))
            _Lot = lot
        End Sub

        Public Overrides ReadOnly Property Titre As String
            Get
                ' Organisme and Annee are null-conditional, so a missing one leaves its part of
                ' the title empty instead of throwing.
                Return _Lot.Organisme?.LibelleCourt & " - Lot de paiements n°" & _Lot.LibelleNumeroLotComplet & " - Année " & _Lot.Annee?.Notation4Chiffres
            End Get
        End Property

        Protected Overrides Sub Composer(document As EtatDocument)
            ' Printed as stored: the invoices are read again, in their order in the lot.
            Dim factures = FactureCollection.LoadForLotPaiements(_Lot.IdLotPaiements)
            If Not String.IsNullOrEmpty(_Lot.Libelle) Then document.Paragraphe(_Lot.Libelle)
            ' A validated lot shows its accounting date as well; otherwise the line ends with "Non
            ' validé".
            document.Paragraphe("Créé le " & _Lot.DateCreation.ToString("dd/MM/yyyy") &
                                If(_Lot.HasValidation, " - Validé le " & _Lot.DateCompta.ToString("dd/MM/yyyy"), " - Non validé"))
            If Not String.IsNullOrEmpty(_Lot.Commentaire) Then document.Paragraphe(_Lot.Commentaire)
            ' The header paragraphs above are still printed for an empty lot, before this message.
            If factures.Count = 0 Then
                document.Paragraphe("Aucun paiement dans ce lot.")
                Return
            End If
            Dim lignes = factures.Select(Function(f) New String() {
                CStr(f.OrdreLotPaiements), f.IdentifiantTiers, f.DenominationTiers, f.CommuneTiers, f.LibelleNumCommandeComplet,
                f.LibelleTypePrestation, f.TotalTtc.ToString(FORMAT_MONTANT)}).ToList
            ' Columns 0 and 6 are the invoice's order in the lot and its amount.
            document.Tableau({"N°", "Tiers", "Nom", "Commune", "Commande", "Prestation", "Total TTC"}, lignes, 0, 6)
            document.Paragraphe("Nombre de paiements : " & factures.Count & " - Total TTC : " & factures.Sum(Function(f) f.TotalTtc).ToString(FORMAT_MONTANT))
        End Sub

    End Class

End Namespace
