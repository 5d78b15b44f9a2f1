Imports GallaTor.Objets.Core

Namespace Global.Lordaren.Facturation.Objets

    ' La facture et son titre Muse, le cheptel qu'elle concerne, et le paiement que la comptabilité constate.
    Partial Public Class Facture

        ''' <summary>Le type des paiements que la comptabilité (Muse, Qualiac) constate sur la facture.</summary>
        Public Const TypePaiementComptable As String = "T"

        ''' <summary>Le titre de la facture tel que Muse le tient, ou Nothing.</summary>
        Public ReadOnly Property TitreMuse As TitreMuse
            Get
                Return If(CodeMuseTitre.HasValue, Lie("TitreMuse", CodeMuseTitre, Function() Global.Lordaren.Facturation.Objets.TitreMuse.Load(CodeMuseTitre.Value)), Nothing)
            End Get
        End Property

        ''' <summary>Le numéro du cheptel facturé (celui du détenteur), ou Nothing.</summary>
        Public ReadOnly Property NumeroCheptel As String
            Get
                Return NumDetenteur
            End Get
        End Property

        ''' <summary>Vrai pour une facture d'un cheptel, que l'identification (IPG) suit : ses impayés bloquent les passeports.</summary>
        Public ReadOnly Property IsIpg As Boolean
            Get
                Return Not String.IsNullOrEmpty(NumDetenteur)
            End Get
        End Property

        ''' <summary>Le numéro du tiers suivi de celui de son cheptel ("67 123 456 / 67123456").</summary>
        Public ReadOnly Property NumeroTiersComplet As String
            Get
                Return If(IsIpg, IdentifiantTiers & " / " & NumDetenteur, IdentifiantTiers)
            End Get
        End Property

        ''' <summary>Le montant de la facture (TTC).</summary>
        Public ReadOnly Property MontantTotal As Decimal
            Get
                Return TotalTtc
            End Get
        End Property

        ''' <summary>Solde la facture par un paiement constaté en comptabilité, du reste à payer, daté du jour.</summary>
        Protected Sub EnregistrePaiementComptable(detail As String)
            If RestePayer <= 0 Then Return
            Dim p As New Paiement With {.CodeFacture = IdFacture, .CodeTypePaiement = TypePaiementComptable, .MontantPaye = RestePayer,
                                        .DatePaiement = DateOnly.FromDateTime(Date.Today), .Detail = detail}
            Paiements.UpdateElement(p, ActionRealiseSurObjet.Creation)
        End Sub

        ''' <summary>Retire les paiements constatés en comptabilité (sauf ceux déjà entrés dans un bordereau).</summary>
        Protected Sub OterPaiementsComptables()
            For Each p In Paiements.ActiveItems.Where(Function(x) x.CodeTypePaiement = TypePaiementComptable).ToList
                If p.Delete() Then Paiements.UpdateElement(p, ActionRealiseSurObjet.Suppression)
            Next
        End Sub

    End Class

End Namespace
