Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>La période que porte une commande ou une facture : aucune, un mois saisi, ou un mois sans contrainte.</summary>
    Public Enum TypePeriodeFacturation
        Aucune = 0
        ''' <summary>Un mois de contrôle laitier, choisi parmi les douze.</summary>
        Saisie = 1
        ''' <summary>Un mois de contrôle laitier, ou aucun.</summary>
        Indefini = 2
    End Enum

End Namespace
