Imports GallaTor.Objets.Editions
Imports Lordaren.Facturation.Objets

Namespace Global.Lordaren.Facturation.Editions.Publipostages

    ''' <summary>
    ''' Un document d'une cotisation facturée, imprimé par l'édition de masse : le type de cotisation, le tiers et son
    ''' adresse, les montants ; noté dans l'historique des éditions de sa facture.
    ''' </summary>
    Public MustInherit Class PublipostageDocumentCotisation
        Inherits PublipostageFacturation(Of VisuFactureCotisation)

        ''' <summary>
        ''' Cotisation documents are filed under their invoice. IdentifiantLien returns IdFacture,
        ''' and ChargerElement passes that same stored id to VisuFactureCotisation.Load.
        ''' </summary>
        Protected Overrides ReadOnly Property TypeLien As String
            Get
                Return TypeLienEdition.Facture
            End Get
        End Property

        Protected Overrides Function IdentifiantLien(element As VisuFactureCotisation) As Integer
            Return element.IdFacture
        End Function

        Protected Overrides Function ChargerElement(edition As BaseEditHisto) As VisuFactureCotisation
            Return VisuFactureCotisation.Load(edition.ExtLinkID)
        End Function

        ''' <summary>
        ''' The organism, cotisation type and invoice are reached through ?., so a missing one gives
        ''' an empty field. Unlike the invoice documents, the amount is formatted here from TotalTtc
        ''' with "C2". The Commune trim works as it does for invoices: an empty postal code leaves
        ''' only the commune.
        ''' </summary>
        Protected Overrides Function ChampsDocument(element As VisuFactureCotisation) As IEnumerable(Of KeyValuePair(Of String, String))
            Dim champs As New List(Of KeyValuePair(Of String, String)) From {
                PublipostageDocumentFacture.Champ("Organisme", element.Organisme?.LibelleLong),
                PublipostageDocumentFacture.Champ("Cotisation", element.TypeCotisation?.Libelle),
                PublipostageDocumentFacture.Champ("Facture", element.Facture?.LibelleNumeroFactureComplet),
                PublipostageDocumentFacture.Champ("Tiers", element.IdentifiantTiers),
                PublipostageDocumentFacture.Champ("Destinataire", element.Destinataire1),
                PublipostageDocumentFacture.Champ("Adresse", element.AdresseVoie),
                PublipostageDocumentFacture.Champ("Complément", element.ComplementAdresse),
                PublipostageDocumentFacture.Champ("Commune", (element.CodePostal & " " & element.Commune).Trim),
                PublipostageDocumentFacture.Champ("Montant de la cotisation", element.TotalTtc.ToString("C2"))}
            ' Fields specific to the document come after the amount of the cotisation.
            champs.AddRange(ChampsPropres(element))
            Return champs
        End Function

        ''' <summary>Les champs propres au document.</summary>
        Protected MustOverride Function ChampsPropres(element As VisuFactureCotisation) As IEnumerable(Of KeyValuePair(Of String, String))

    End Class

    ''' <summary>L'appel de cotisation : ce qui reste à régler, et comment (prélèvement ou règlement de la facture).</summary>
    Public Class PublipostageAppelCotisation
        Inherits PublipostageDocumentCotisation

        ''' <summary>
        ''' EstPrelevement picks the payment wording: direct debit when true, otherwise payment on
        ''' receipt of the invoice.
        ''' </summary>
        Protected Overrides Function ChampsPropres(element As VisuFactureCotisation) As IEnumerable(Of KeyValuePair(Of String, String))
            Return {PublipostageDocumentFacture.Champ("Reste à payer", element.RestePayer.ToString("C2")),
                    PublipostageDocumentFacture.Champ("Règlement", If(element.EstPrelevement, "Prélèvement automatique", "À réception de la facture"))}
        End Function

    End Class

    ''' <summary>L'attestation de cotisation : le montant réglé.</summary>
    Public Class PublipostageAttestationCotisation
        Inherits PublipostageDocumentCotisation

        ''' <summary>
        ''' The attestation adds a single field, the total paid, formatted as currency with two
        ''' decimals.
        ''' </summary>
        Protected Overrides Function ChampsPropres(element As VisuFactureCotisation) As IEnumerable(Of KeyValuePair(Of String, String))
            Return {PublipostageDocumentFacture.Champ("Montant réglé", element.TotalPaye.ToString("C2"))}
        End Function

    End Class

End Namespace
