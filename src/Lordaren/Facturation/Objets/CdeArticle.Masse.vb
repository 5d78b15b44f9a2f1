Namespace Global.Lordaren.Facturation.Objets

    Partial Public Class CdeArticle

        ''' <summary>Le prix unitaire HT du tarif, avant remise (la colonne "Prix Unit." de la saisie en masse).</summary>
        Public ReadOnly Property TarifArticleMontantUnitHT As Decimal
            Get
                Return MontantUnitBrutHT
            End Get
        End Property

    End Class

End Namespace
