Imports GallaTor.Objets.Editions
Imports Lordaren.Facturation.Objets

Namespace Global.Lordaren.Facturation.Editions.Publipostages

    ''' <summary>Un document d'une facture : ses champs communs (organisme, numéro, tiers, adresse, montants).</summary>
    Public MustInherit Class PublipostageDocumentFacture
        Inherits PublipostageFacturation(Of Facture)

        ''' <summary>
        ''' The invoice documents are filed under the invoice link type. ChargerElement reads the
        ''' linked record back from the edition's ExtLinkID, so that stored value is expected to be
        ''' an IdFacture.
        ''' </summary>
        Protected Overrides ReadOnly Property TypeLien As String
            Get
                Return TypeLienEdition.Facture
            End Get
        End Property

        ''' <summary>
        ''' This identifier is paired with TypeLien. For invoice documents it is the invoice id.
        ''' </summary>
        Protected Overrides Function IdentifiantLien(element As Facture) As Integer
            Return element.IdFacture
        End Function

        ''' <summary>
        ''' Reloads the invoice of an earlier edition by its stored link id, the counterpart of
        ''' IdentifiantLien.
        ''' </summary>
        Protected Overrides Function ChargerElement(edition As BaseEditHisto) As Facture
            Return Facture.Load(edition.ExtLinkID)
        End Function

        ''' <summary>
        ''' Builds the fields shared by every invoice document in a fixed order, then appends the
        ''' subclass's own fields. A missing NumeroTiers gives Nothing through ?. and ends up as an
        ''' empty value. In Commune the trim drops the blank when one part is empty: an empty postal
        ''' code with commune "Lyon" gives "Lyon", and both empty give "".
        ''' </summary>
        Protected Overrides Function ChampsDocument(element As Facture) As IEnumerable(Of KeyValuePair(Of String, String))
            Dim champs As New List(Of KeyValuePair(Of String, String)) From {
                Champ("Organisme", element.LibelleOrganismeNomCourt),
                Champ("Facture", element.LibelleNumeroFactureComplet),
                Champ("Commande", element.LibelleNumCommandeComplet),
                Champ("Prestation", element.LibelleTypePrestation),
                Champ("Tiers", element.NumeroTiers?.FormattedNumero),
                Champ("Destinataire", element.Destinataire1),
                Champ("Adresse", element.AdresseVoie),
                Champ("Complément", element.ComplementAdresse),
                Champ("Commune", (element.CodePostal & " " & element.Commune).Trim),
                Champ("Total HT", element.LibelleTotalHT),
                Champ("TVA", element.LibelleTotalTva),
                Champ("Total TTC", element.LibelleTotalTtc)}
            ' ChampsPropres is added last, so the document-specific fields always follow the
            ' totals.
            champs.AddRange(ChampsPropres(element))
            Return champs
        End Function

        ''' <summary>Les champs propres au document.</summary>
        Protected MustOverride Function ChampsPropres(element As Facture) As IEnumerable(Of KeyValuePair(Of String, String))

        ''' <summary>
        ''' Turns a Nothing value into an empty string, so every field name is present even when the
        ''' data is missing. It is Friend Shared so the order and cotisation documents, which do not
        ''' inherit this class, can reuse it.
        ''' </summary>
        Friend Shared Function Champ(nom As String, valeur As String) As KeyValuePair(Of String, String)
            Return New KeyValuePair(Of String, String)(nom, If(valeur, String.Empty))
        End Function

    End Class

    ''' <summary>Le reçu d'une commande réglée à la commande : le montant reçu et son mode de paiement.</summary>
    Public Class PublipostageRecu
        Inherits PublipostageDocumentFacture

        ''' <summary>
        ''' The order can be missing. Its payment mode and detail then become empty through ?. and
        ''' Champ.
        ''' </summary>
        Protected Overrides Function ChampsPropres(element As Facture) As IEnumerable(Of KeyValuePair(Of String, String))
            Dim cde = element.Commande
            Return {Champ("Montant reçu", element.LibelleTotalTtc),
                    Champ("Mode de paiement", cde?.LibelleTypePaiement),
                    Champ("Détail du paiement", cde?.DetailPaiement)}
        End Function

    End Class

    ''' <summary>La lettre qui renvoie un chèque non conforme et demande un nouveau règlement.</summary>
    Public Class PublipostageLettreAnomalieCheque
        Inherits PublipostageDocumentFacture

        ''' <summary>
        ''' The amount due is formatted with "C2", the current culture's currency with two decimals,
        ''' rather than taken from a preformatted label.
        ''' </summary>
        Protected Overrides Function ChampsPropres(element As Facture) As IEnumerable(Of KeyValuePair(Of String, String))
            Return {Champ("Objet", "Chèque non conforme retourné"),
                    Champ("Montant à régler", element.RestePayer.ToString("C2")),
                    Champ("Détail du paiement reçu", element.Commande?.DetailPaiement)}
        End Function

    End Class

    ''' <summary>Le bon de commande adressé au fabricant : le fabricant, le tiers à livrer, les articles et leurs observations.</summary>
    Public Class PublipostageBonFabricant
        Inherits PublipostageFacturation(Of Commande)

        ''' <summary>
        ''' The manufacturer's order form is filed under the order, not the invoice. IdentifiantLien
        ''' and ChargerElement therefore work with IdCommande.
        ''' </summary>
        Protected Overrides ReadOnly Property TypeLien As String
            Get
                Return TypeLienEdition.Commande
            End Get
        End Property

        Protected Overrides Function IdentifiantLien(element As Commande) As Integer
            Return element.IdCommande
        End Function

        Protected Overrides Function ChargerElement(edition As BaseEditHisto) As Commande
            Return Commande.Load(edition.ExtLinkID)
        End Function

        ''' <summary>
        ''' This document has no ChampsPropres step. After the four header fields it adds one field
        ''' per article line.
        ''' </summary>
        Protected Overrides Function ChampsDocument(element As Commande) As IEnumerable(Of KeyValuePair(Of String, String))
            Dim champs As New List(Of KeyValuePair(Of String, String)) From {
                PublipostageDocumentFacture.Champ("Fabricant", element.LibelleFabricant),
                PublipostageDocumentFacture.Champ("Commande", element.LibelleNumeroCommandeComplet),
                PublipostageDocumentFacture.Champ("Tiers", element.IdentifiantTiers),
                PublipostageDocumentFacture.Champ("Livrer à", element.AdresseFacturationFormatted)}
            ' Only active articles with a non-zero quantity are listed. The key is the article's
            ' tariff label, and the list allows the same label twice. "0.##" drops useless
            ' decimals: 3 gives "3" and 2.5 gives "2.5" (current culture separator). An
            ' observation is appended after " - ", as in "3 - fragile".
            For Each a In element.Articles.ActiveItems.Where(Function(x) x.NombreElement <> 0)
                champs.Add(PublipostageDocumentFacture.Champ(a.TarifArticleLibelle, a.NombreElement.ToString("0.##") & If(String.IsNullOrEmpty(a.Observations), "", " - " & a.Observations)))
            Next
            Return champs
        End Function

    End Class

End Namespace
