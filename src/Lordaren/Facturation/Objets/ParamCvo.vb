Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>
    ''' Les paramètres de CVO lus une fois pour toute une demande de facturation et remis à chaque facture qui y
    ''' entre. Aucun abandon de CVO n'est paramétré ici : la CVO d'une facture reste due.
    ''' </summary>
    Public Class ParamCvo

        ''' <summary>Montant de CVO en dessous duquel elle serait abandonnée (0 : jamais).</summary>
        Public Property MontantAbandon As Decimal

        Public Shared Function NewInstance() As ParamCvo
            Return New ParamCvo
        End Function

    End Class

End Namespace
