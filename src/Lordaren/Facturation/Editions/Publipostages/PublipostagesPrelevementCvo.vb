Imports Lordaren.Facturation.Objets

Namespace Global.Lordaren.Facturation.Editions.Publipostages

    ''' <summary>L'avis de prélèvement d'une facture : le titre, le montant et le jour prélevés.</summary>
    Public Class PublipostageAvisPrelevement
        Inherits PublipostageDocumentFacture

        Protected Overrides Function ChampsPropres(element As Facture) As IEnumerable(Of KeyValuePair(Of String, String))
            ' The billing request is loaded only when the invoice carries its code, so without one
            ' the debit date stays empty.
            Dim dem = If(element.CodeDemandeFacturation.HasValue, DemandeFacturation.Load(element.CodeDemandeFacturation.Value), Nothing)
            ' The date is empty when there is no request or when its DateEcheance is
            ' DateOnly.MinValue. Otherwise it uses the fixed "dd/MM/yyyy" pattern, whatever the
            ' culture.
            Return {Champ("Titre", element.LibelleNumeroTitre),
                    Champ("Montant prélevé", element.LibelleTotalTtc),
                    Champ("Date de prélèvement", If(dem Is Nothing OrElse dem.DateEcheance = DateOnly.MinValue, "", dem.DateEcheance.ToString("dd/MM/yyyy"))),
                    Champ("Premier prélèvement", If(element.IsFirstSepa, "Oui", "Non"))}
        End Function

    End Class

    ''' <summary>La lettre qui annonce l'abandon de la CVO d'une facture.</summary>
    Public Class PublipostageLettreAbandonCvo
        Inherits PublipostageDocumentFacture

        ''' <summary>
        ''' Two fields only: the title number and the CVO lettering, both passed through Champ so
        ''' Nothing becomes empty.
        ''' </summary>
        Protected Overrides Function ChampsPropres(element As Facture) As IEnumerable(Of KeyValuePair(Of String, String))
            Return {Champ("Titre", element.LibelleNumeroTitre),
                    Champ("Lettrage", element.LettrageMuseDiminutionRecetteCVO)}
        End Function

    End Class

End Namespace
