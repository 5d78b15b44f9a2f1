Namespace Global.Lordaren.Facturation.Objets.ModeleCommande

    ''' <summary>Le bon de commande tel que la composition d'un lot de paiements l'offre : par sa prestation.</summary>
    Partial Public Class BonCommande

        Public ReadOnly Property IdPrestation As Integer
            Get
                Return Prestation.IdPrestation
            End Get
        End Property

        Public ReadOnly Property LibellePrestation As String
            Get
                Return Prestation.LibellePrestation
            End Get
        End Property

    End Class

End Namespace
