Imports Lordaren.Facturation.Objets

Namespace Global.Lordaren.Facturation.Editions.Publipostages

    ''' <summary>La copie du détail du titre d'une facture : le titre, ses montants, ce qui a été payé et ce qui reste dû.</summary>
    Public Class PublipostageDetailTitre
        Inherits PublipostageDocumentFacture

        Protected Overrides Function ChampsPropres(element As Facture) As IEnumerable(Of KeyValuePair(Of String, String))
            Return {Champ("Titre", element.LibelleNumeroTitreComplet),
                    Champ("Date du titre", If(element.DateTitre = Nothing, Nothing, element.DateTitre.ToShortDateString)),
                    Champ("Facturée le", If(element.DateMiseFacturation = Nothing, Nothing, element.DateMiseFacturation.ToShortDateString)),
                    Champ("Déjà payé", element.TotalPaye.ToString("C2")),
                    Champ("Reste à payer", element.RestePayer.ToString("C2"))}
        End Function

    End Class

    ''' <summary>La relance d'une facture impayée : ce qui reste dû et la date limite de paiement.</summary>
    Public Class PublipostageRelance
        Inherits PublipostageDocumentFacture

        Protected Overrides Function ChampsPropres(element As Facture) As IEnumerable(Of KeyValuePair(Of String, String))
            Return {Champ("Objet", "Facture impayée"),
                    Champ("A payer avant le", If(element.DateLimitePaiement = Nothing, Nothing, element.DateLimitePaiement.ToShortDateString)),
                    Champ("Déjà payé", element.TotalPaye.ToString("C2")),
                    Champ("Reste à payer", element.RestePayer.ToString("C2"))}
        End Function

    End Class

End Namespace
