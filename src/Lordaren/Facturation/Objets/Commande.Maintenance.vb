Imports Lordaren.Facturation.Editions

Namespace Global.Lordaren.Facturation.Objets

    ' La commande telle que les traitements de maintenance la font changer d'organisme.
    Partial Public Class Commande

        ''' <summary>Toutes les éditions de la commande.</summary>
        Public ReadOnly Property Editions As EditHistoViewFactCollection
            Get
                Return If(_IdCommande = 0, New EditHistoViewFactCollection, EditHistoViewFactCollection.Load(TypeLienEdition.Commande, _IdCommande))
            End Get
        End Property

        ''' <summary>Refait la facture de la commande depuis la commande et l'enregistre.</summary>
        Public Function RegenererFacture() As Boolean
            Dim f = If(Facture, New Facture)
            f.MajDepuisCommande(Me)
            If Not f.SaveToDatabase() Then Return False
            _Facture = f
            _FactureLue = True
            Return True
        End Function

        ''' <summary>Met le type de la facture (facture / prélèvement) en accord avec le mandat du tiers, et la commande avec elle.</summary>
        Public Function DeterminerPrelevementAuto() As Boolean
            Dim f = Facture
            If f Is Nothing OrElse Not f.DeterminerPrelevementAuto() Then Return False
            TypeFacture = f.TypeFacture
            Return True
        End Function

    End Class

End Namespace
