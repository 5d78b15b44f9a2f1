Imports GallaTor.Objets.Editions
Imports GallaTor.TimeDateHelpers
Imports Lordaren.Facturation.Objets
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Editions.Publipostages

    ''' <summary>
    ''' Le mandat de prélèvement automatique d'un tiers pour l'organisme du modèle : le créancier, le
    ''' débiteur et son adresse, et les autorisations en vigueur du tiers chez cet organisme (compte et
    ''' catégories).
    ''' </summary>
    Public Class PublipostageAdhesionPrelAuto
        Inherits PublipostageFacturation(Of Tiers)

        ''' <summary>
        ''' History rows of this mandate point to the tiers, so a reprint or reminder rebuilds the
        ''' fields from the tiers as loaded at that time.
        ''' </summary>
        Protected Overrides ReadOnly Property TypeLien As String
            Get
                Return TypeLienEdition.Tiers
            End Get
        End Property

        ''' <summary>
        ''' Written to the history as ExtLinkID; ChargerElement must read back the same key.
        ''' </summary>
        Protected Overrides Function IdentifiantLien(element As Tiers) As Integer
            Return element.IdTiers
        End Function

        Protected Overrides Function ChargerElement(edition As BaseEditHisto) As Tiers
            ' ExtLinkID is turned into invariant-culture text because GetTiers takes the
            ' identifier as a string.
            Return Tiers.GetTiers(edition.ExtLinkID.ToString(Globalization.CultureInfo.InvariantCulture))
        End Function

        Protected Overrides Function ChampsDocument(element As Tiers) As IEnumerable(Of KeyValuePair(Of String, String))
            ' The creditor is the organisme of the model being printed; the cast requires the
            ' model to be a FacturationModeleEdition.
            Dim org = Organisme.GetOrganisme(DirectCast(Modele, FacturationModeleEdition).CodeOrganisme)
            Dim champs = ChampsPrelAuto.Parties(org, element)
            ' Only active authorisations of this organisme are kept, ordered by service category
            ' so the document lists them in a stable order.
            Dim enVigueur = AdhesionPrelAutoCollection.Load(element).Where(Function(a) a.CodeOrganisme = org.IdOrganisme AndAlso a.EstActif).
                OrderBy(Function(a) a.CodeCategoriePrestation).ToList
            ' With none, a single placeholder field stands in for the seven authorisation fields.
            If enVigueur.Count = 0 Then
                champs.Add(Champ("Autorisations en vigueur", "aucune"))
            Else
                For Each a In enVigueur
                    ' The fields are a list of pairs, not a dictionary: with two authorisations
                    ' each name such as "IBAN" appears twice, in category order.
                    champs.AddRange(ChampsPrelAuto.Autorisation(a))
                Next
            End If
            Return champs
        End Function

    End Class

    ''' <summary>
    ''' L'avenant à une autorisation de prélèvement automatique : le créancier, le débiteur, la catégorie
    ''' de prestations, la période et le compte de l'autorisation.
    ''' </summary>
    Public Class PublipostageAvenantPrelAuto
        Inherits PublipostageFacturation(Of AdhesionPrelAuto)

        ''' <summary>
        ''' The amendment is tied to the authorisation itself, so its history is kept per
        ''' authorisation rather than per tiers.
        ''' </summary>
        Protected Overrides ReadOnly Property TypeLien As String
            Get
                Return TypeLienEdition.AdhesionPrelAuto
            End Get
        End Property

        Protected Overrides Function IdentifiantLien(element As AdhesionPrelAuto) As Integer
            Return element.IdAdhesion
        End Function

        Protected Overrides Function ChargerElement(edition As BaseEditHisto) As AdhesionPrelAuto
            Dim c = AdhesionPrelAutoCollection.NewInstance
            ' FirstOrDefault gives Nothing when no authorisation has this identifier.
            c.FillWhere("IdAdhesion = @id", New SqlParameter("@id", edition.ExtLinkID))
            Return c.FirstOrDefault
        End Function

        Protected Overrides Function ChampsDocument(element As AdhesionPrelAuto) As IEnumerable(Of KeyValuePair(Of String, String))
            ' Creditor and debtor come from the authorisation, whatever the model's organisme.
            Dim champs = ChampsPrelAuto.Parties(element.Organisme, element.Tiers)
            champs.AddRange(ChampsPrelAuto.Autorisation(element))
            Return champs
        End Function

    End Class

    ''' <summary>Les champs communs du mandat et de l'avenant.</summary>
    Friend Module ChampsPrelAuto

        Public Function Champ(nom As String, valeur As String) As KeyValuePair(Of String, String)
            ' A Nothing value becomes an empty string, so every field reaches the merge with a
            ' text.
            Return New KeyValuePair(Of String, String)(nom, If(valeur, String.Empty))
        End Function

        ''' <summary>Le créancier (l'organisme) et le débiteur (le tiers, son numéro, son adresse de facturation).</summary>
        Public Function Parties(org As Organisme, ti As Tiers) As List(Of KeyValuePair(Of String, String))
            ' The null-conditional reads give empty fields, not an exception, for a missing
            ' organisme or tiers.
            Dim champs As New List(Of KeyValuePair(Of String, String)) From {
                Champ("Créancier", org?.LibelleLong),
                Champ("Débiteur", ti?.DenominationTiers),
                Champ("Numéro de tiers", ti?.FormattedNumeroTiers)}
            Dim a = ti?.AdresseFacturation
            If a IsNot Nothing Then
                ' Blank lines are skipped before joining, so lines "A" and " " give "A" with no
                ' trailing space.
                champs.Add(Champ("Adresse", String.Join(" ", {a.Adresse1, a.Adresse2}.Where(Function(l) Not String.IsNullOrWhiteSpace(l)))))
                ' A missing postal code or commune leaves no stray space: a Nothing postal code
                ' and commune "X" give "X".
                champs.Add(Champ("Commune", (If(a.CodePostal, "") & " " & If(a.Commune, "")).Trim))
            End If
            Return champs
        End Function

        ''' <summary>La catégorie, la période et le compte d'une autorisation.</summary>
        Public Function Autorisation(adh As AdhesionPrelAuto) As List(Of KeyValuePair(Of String, String))
            Return New List(Of KeyValuePair(Of String, String)) From {
                Champ("Prestations", adh.LibelleCategoriePrestation),
                Champ("Valable du", DateTexte(adh.DateDebutAutorisation)),
                Champ("Au", If(adh.DateFinAutorisation = DateOnly.MinValue, "sans fin", DateTexte(adh.DateFinAutorisation))),
                Champ("Banque", adh.NomBanque),
                Champ("RIB", adh.RibComplet),
                Champ("IBAN", adh.IbanFormatted),
                Champ("BIC", adh.Bic)}
        End Function

        Private Function DateTexte(d As DateOnly) As String
            ' The invariant culture keeps the slashes whatever the current culture's date
            ' separator.
            Return d.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        End Function

    End Module

End Namespace
