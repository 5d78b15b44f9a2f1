Imports GallaTor.Objets.Editions
Imports Lordaren.Facturation.Objets

Namespace Global.Lordaren.Facturation.Editions.Etats

    ''' <summary>
    ''' Le bordereau d'encaissement imprimé : une page de garde (type de cotisation, mode de paiement, exercice, dates,
    ''' nombre de paiements et total), puis, sauf page de garde seule, ses paiements dans l'ordre de son mode de tri.
    ''' </summary>
    Public Class BordereauEtat
        Inherits BaseEtat

        Private ReadOnly _Bordereau As Bordereau
        ''' <summary>
        ''' Optional free text printed on the cover page; Nothing or empty prints nothing.
        ''' </summary>
        Private ReadOnly _Commentaire As String
        ''' <summary>
        ''' When true, Composer stops after the cover page and no payment is listed.
        ''' </summary>
        Private ReadOnly _UniquementPageGarde As Boolean

        Public Sub New(bordereau As Bordereau, imprimante As String, nombreCopies As Integer, commentaire As String, uniquementPageGarde As Boolean)
            MyBase.New(imprimante, nombreCopies)
            ArgumentNullException.ThrowIfNull(bordereau, NameOf(bordereau))
            _Bordereau = bordereau
            _Commentaire = commentaire
            _UniquementPageGarde = uniquementPageGarde
        End Sub

        Public Overrides ReadOnly Property Titre As String
            Get
                Return _Bordereau.Organisme?.LibelleCourt & " - Bordereau n° " & _Bordereau.LibelleNumeroBordereauComplet & " - Exercice " & _Bordereau.LibelleAnneeComptable
            End Get
        End Property

        ''' <summary>
        ''' The cover page is written first from the bordereau's totals, then the payment table
        ''' built from its payments and factures.
        ''' </summary>
        Protected Overrides Sub Composer(document As EtatDocument)
            Dim b = _Bordereau
            ' Printed as stored: totals and payments are read again.
            b.CalculerTotaux(True)
            document.Section("Bordereau")
            document.Paragraphe("Cotisation : " & b.LibelleTypeCotisation & " - Campagne " & b.LibelleAnneeCampagne & " - Mode de paiement : " & b.LibelleTypeBordereau)
            ' The validation and encaissement dates appear only when HasValidation or
            ' HasEncaissementCompta is true. Otherwise the line says "non validé" or omits the
            ' encaissement.
            document.Paragraphe("Emis le " & b.DateEmission.ToString("dd/MM/yyyy") &
                                If(b.HasValidation, " - validé le " & b.DateValidation.ToString("dd/MM/yyyy"), " - non validé") &
                                If(b.HasEncaissementCompta, " - encaissé le " & b.DateEncaissementCompta.ToString("dd/MM/yyyy"), ""))
            If Not String.IsNullOrEmpty(_Commentaire) Then document.Paragraphe(_Commentaire)
            document.Paragraphe("Nombre de paiements : " & b.NombrePaiements & " - Total : " & b.MontantTotal.ToString("C2") & " - Titres reçus : " & b.NombreTitresRenseignes)
            If _UniquementPageGarde Then Return
            ' ToDictionary throws if two factures share an IdFacture. Payments whose CodeFacture
            ' matches no facture of the bordereau are then left out of the table.
            Dim factures = b.Factures.ToDictionary(Function(f) f.IdFacture)
            Dim lignes = b.Paiements.Where(Function(p) factures.ContainsKey(p.CodeFacture)).Select(Function(p) (p, f:=factures(p.CodeFacture)))
            ' ModeTri "T" sorts by tiers number and "N" by destinataire. Any other value, Nothing
            ' included, sorts by payment date then IdPaiement. OrderBy keeps the incoming order
            ' for equal keys.
            Select Case b.ModeTri
                Case "T" : lignes = lignes.OrderBy(Function(l) l.f.NumTiers)
                Case "N" : lignes = lignes.OrderBy(Function(l) l.f.Destinataire1)
                Case Else : lignes = lignes.OrderBy(Function(l) l.p.DatePaiement).ThenBy(Function(l) l.p.IdPaiement)
            End Select
            document.Section("Paiements")
            ' The trailing 6 points at the Montant column, counting N° tiers as 0.
            document.Tableau({"N° tiers", "Destinataire", "Facture", "Titre", "Payé le", "Détail", "Montant"},
                             lignes.Select(Function(l) New String() {l.f.NumTiers, l.f.Destinataire1, l.f.LibelleNumeroFactureComplet, l.f.LibelleNumeroTitre,
                                                                     l.p.DatePaiement.ToString("dd/MM/yyyy"), l.p.Detail, l.p.MontantPaye.ToString("C2")}), 6)
        End Sub

    End Class

End Namespace
