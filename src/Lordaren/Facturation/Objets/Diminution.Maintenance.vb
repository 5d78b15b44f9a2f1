Namespace Global.Lordaren.Facturation.Objets

    ' La diminution telle que les traitements de maintenance la refont : son montant, celui de la CVO qu'elle annule.
    Partial Public Class Diminution

        ''' <summary>Les montants de la diminution ; les changer change la diminution.</summary>
        Public ReadOnly Property Total As Montant
            Get
                Return New MontantDiminution(Me)
            End Get
        End Property

        ''' <summary>Porte la diminution au montant de la CVO de son espèce.</summary>
        Public Sub MajDiminution(cvo As Montant)
            TotalHT = cvo.HT
            TotalTva = cvo.Tva
            TotalTtc = cvo.Ttc
        End Sub

        Private NotInheritable Class MontantDiminution
            Inherits Montant

            Private ReadOnly _Diminution As Diminution

            Public Sub New(d As Diminution)
                _Diminution = d
            End Sub

            Public Overrides Property HT As Decimal
                Get
                    Return _Diminution.TotalHT
                End Get
                Set(value As Decimal)
                    _Diminution.TotalHT = value
                End Set
            End Property

            Public Overrides Property Tva As Decimal
                Get
                    Return _Diminution.TotalTva
                End Get
                Set(value As Decimal)
                    _Diminution.TotalTva = value
                End Set
            End Property

            Public Overrides Property Ttc As Decimal
                Get
                    Return _Diminution.TotalTtc
                End Get
                Set(value As Decimal)
                    _Diminution.TotalTtc = value
                End Set
            End Property

        End Class

    End Class

End Namespace
