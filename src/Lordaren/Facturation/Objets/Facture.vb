Imports System.ComponentModel
Imports GallaTor.Data
Imports GallaTor.Domain.Entities
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports Lordaren.Core.Entities
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>
    ''' Une facture : son en-tête (organisme, année, prestation, tiers et adresse, totaux, statut, annulation), ses
    ''' lignes et ses paiements. Une facture de commande est créée et tenue à jour par sa commande.
    ''' </summary>
    <Table("dbo.FAC_FACTURE", "IdFacture")>
    Partial Public Class Facture
        Inherits EntiteOrganisme

#Region "Colonnes"

        Private _IdFacture As Integer
        Private _CodeAnnee As String
        Private _CodePrestation As Integer?
        Private _CodeCommande As Integer?
        Private _CodeComplementCotisation As Integer?
        Private _CodeDemandeFacturation As Integer?
        Private _CodeLotPaiements As Integer?
        Private _CodeMuseTitre As Integer?
        Private _TypeFacture As String
        Private _Statut As String = StatutAFacturer
        Private _NumeroOrdre As Integer?
        Private _TypeTiers As Integer?
        Private _NumTiers As String
        Private _NumDetenteur As String
        Private _Destinataire1 As String
        Private _Destinataire2 As String
        Private _ComplementAdresse As String
        Private _AdresseVoie As String
        Private _DistributionSpeciale As String
        Private _CodePostal As String
        Private _Commune As String
        Private _Pays As String
        Private _SecteurCL As String
        Private _MoisCL As String
        Private _Observations As String
        Private _NetHT As Decimal
        Private _NetTva As Decimal
        Private _NetTTC As Decimal
        Private _DiminutionTTC As Decimal
        Private _TotalPaye As Decimal
        Private _ResteAPayer As Decimal
        Private _NombrePaiements As Integer
        Private _DerniereDatePaiement As Date
        Private _DateValeur As Date
        Private _DateCreation As Date
        Private _UserCreation As String
        Private _DateMiseFacturation As Date
        Private _DateLimitePaiement As Date
        Private _Annule As Boolean
        Private _DateAnnulation As Date
        Private _UserAnnulation As String
        Private _MotifAnnulation As String
        Private _EnLecture As Boolean

        ''' <summary>Le statut d'une facture à facturer.</summary>
        Public Const StatutAFacturer As String = "AT"

        <Column("IdFacture")>
        Public Property IdFacture As Integer
            Get
                Return _IdFacture
            End Get
            Set(value As Integer)
                SetValue(_IdFacture, value)
            End Set
        End Property

        ''' <summary>L'année sur deux chiffres ("24").</summary>
        <Column("Annee")>
        Public Property CodeAnnee As String
            Get
                Return _CodeAnnee
            End Get
            Set(value As String)
                SetValue(_CodeAnnee, value)
            End Set
        End Property

        <Column("CdPrestation")>
        Public Property CodePrestation As Integer?
            Get
                Return _CodePrestation
            End Get
            Set(value As Integer?)
                SetValue(_CodePrestation, value)
            End Set
        End Property

        <Column("CdCommande")>
        Public Property CodeCommande As Integer?
            Get
                Return _CodeCommande
            End Get
            Set(value As Integer?)
                SetValue(_CodeCommande, value)
            End Set
        End Property

        <Column("CdComplCotisation")>
        Public Property CodeComplementCotisation As Integer?
            Get
                Return _CodeComplementCotisation
            End Get
            Set(value As Integer?)
                SetValue(_CodeComplementCotisation, value)
            End Set
        End Property

        <Column("CdDemandeFact")>
        Public Property CodeDemandeFacturation As Integer?
            Get
                Return _CodeDemandeFacturation
            End Get
            Set(value As Integer?)
                SetValue(_CodeDemandeFacturation, value)
            End Set
        End Property

        <Column("CdLotPaiements")>
        Public Property CodeLotPaiements As Integer?
            Get
                Return _CodeLotPaiements
            End Get
            Set(value As Integer?)
                SetValue(_CodeLotPaiements, value)
            End Set
        End Property

        <Column("CdMuseTitre")>
        Public Property CodeMuseTitre As Integer?
            Get
                Return _CodeMuseTitre
            End Get
            Set(value As Integer?)
                SetValue(_CodeMuseTitre, value)
            End Set
        End Property

        ''' <summary>Le type de facture (FATYFA) : F facture, R règlement à la commande, P prélèvement, O Octagri.</summary>
        <Column("TypeFacture")>
        Public Property TypeFacture As String
            Get
                Return _TypeFacture
            End Get
            Set(value As String)
                SetValue(_TypeFacture, value)
            End Set
        End Property

        ''' <summary>Le statut (FASTFA) : AT à facturer, PA payée…</summary>
        <Column("Statut")>
        Public Property Statut As String
            Get
                Return _Statut
            End Get
            Set(value As String)
                SetValue(_Statut, value)
            End Set
        End Property

        ''' <summary>Le numéro d'ordre donné à la mise en facturation.</summary>
        <Column("NumeroOrdre")>
        Public Property NumeroOrdre As Integer?
            Get
                Return _NumeroOrdre
            End Get
            Set(value As Integer?)
                SetValue(_NumeroOrdre, value)
            End Set
        End Property

        <Column("TypeTiers")>
        Public Property CodeTypeTiers As Integer?
            Get
                Return _TypeTiers
            End Get
            Set(value As Integer?)
                SetValue(_TypeTiers, value)
            End Set
        End Property

        <Column("NumTiers")>
        Public Property NumTiers As String
            Get
                Return _NumTiers
            End Get
            Set(value As String)
                SetValue(_NumTiers, value)
            End Set
        End Property

        <Column("NumDetenteur")>
        Public Property NumDetenteur As String
            Get
                Return _NumDetenteur
            End Get
            Set(value As String)
                SetValue(_NumDetenteur, value)
            End Set
        End Property

        <Column("Destinataire1")>
        Public Property Destinataire1 As String
            Get
                Return _Destinataire1
            End Get
            Set(value As String)
                SetValue(_Destinataire1, value)
            End Set
        End Property

        <Column("Destinataire2")>
        Public Property Destinataire2 As String
            Get
                Return _Destinataire2
            End Get
            Set(value As String)
                SetValue(_Destinataire2, value)
            End Set
        End Property

        <Column("ComplementAdresse")>
        Public Property ComplementAdresse As String
            Get
                Return _ComplementAdresse
            End Get
            Set(value As String)
                SetValue(_ComplementAdresse, value)
            End Set
        End Property

        <Column("AdresseVoie")>
        Public Property AdresseVoie As String
            Get
                Return _AdresseVoie
            End Get
            Set(value As String)
                SetValue(_AdresseVoie, value)
            End Set
        End Property

        <Column("DistributionSpeciale")>
        Public Property DistributionSpeciale As String
            Get
                Return _DistributionSpeciale
            End Get
            Set(value As String)
                SetValue(_DistributionSpeciale, value)
            End Set
        End Property

        <Column("CodePostal")>
        Public Property CodePostal As String
            Get
                Return _CodePostal
            End Get
            Set(value As String)
                SetValue(_CodePostal, value)
            End Set
        End Property

        <Column("Commune")>
        Public Property Commune As String
            Get
                Return _Commune
            End Get
            Set(value As String)
                SetValue(_Commune, value)
            End Set
        End Property

        <Column("Pays")>
        Public Property Pays As String
            Get
                Return _Pays
            End Get
            Set(value As String)
                SetValue(_Pays, value)
            End Set
        End Property

        ''' <summary>Le secteur de contrôle laitier.</summary>
        <Column("SecteurCL")>
        Public Property SecteurCL As String
            Get
                Return _SecteurCL
            End Get
            Set(value As String)
                SetValue(_SecteurCL, value)
            End Set
        End Property

        ''' <summary>Le mois de contrôle laitier (FAMOCL).</summary>
        <Column("MoisCL")>
        Public Property MoisCL As String
            Get
                Return _MoisCL
            End Get
            Set(value As String)
                SetValue(_MoisCL, value)
            End Set
        End Property

        <Column("Observations")>
        Public Property Observations As String
            Get
                Return _Observations
            End Get
            Set(value As String)
                SetValue(_Observations, value)
            End Set
        End Property

        <Column("NetHT")>
        Public Property TotalHT As Decimal
            Get
                Return _NetHT
            End Get
            Set(value As Decimal)
                SetValue(_NetHT, value)
            End Set
        End Property

        <Column("NetTva")>
        Public Property TotalTva As Decimal
            Get
                Return _NetTva
            End Get
            Set(value As Decimal)
                SetValue(_NetTva, value)
            End Set
        End Property

        <Column("NetTTC")>
        Public Property TotalTtc As Decimal
            Get
                Return _NetTTC
            End Get
            Set(value As Decimal)
                SetValue(_NetTTC, value)
            End Set
        End Property

        ''' <summary>Les diminutions de recette portées par les titres.</summary>
        <Column("DiminutionTTC")>
        Public Property DiminutionTTC As Decimal
            Get
                Return _DiminutionTTC
            End Get
            Set(value As Decimal)
                SetValue(_DiminutionTTC, value)
            End Set
        End Property

        <Column("TotalPaye")>
        Public Property TotalPaye As Decimal
            Get
                Return _TotalPaye
            End Get
            Set(value As Decimal)
                SetValue(_TotalPaye, value)
            End Set
        End Property

        <Column("ResteAPayer")>
        Public Property RestePayer As Decimal
            Get
                Return _ResteAPayer
            End Get
            Set(value As Decimal)
                SetValue(_ResteAPayer, value)
            End Set
        End Property

        <Column("NbPaiements")>
        Public Property NombrePaiements As Integer
            Get
                Return _NombrePaiements
            End Get
            Set(value As Integer)
                SetValue(_NombrePaiements, value)
            End Set
        End Property

        <Column("DerniereDatePaiement")>
        Public Property DerniereDatePaiement As Date
            Get
                Return _DerniereDatePaiement
            End Get
            Set(value As Date)
                SetValue(_DerniereDatePaiement, value)
            End Set
        End Property

        ''' <summary>La date de valeur (de la prestation).</summary>
        <Column("DtValeur")>
        Public Property DateValeur As Date
            Get
                Return _DateValeur
            End Get
            Set(value As Date)
                SetValue(_DateValeur, value)
            End Set
        End Property

        <Column("DtCreation")>
        Public Property DateCreation As Date
            Get
                Return _DateCreation
            End Get
            Set(value As Date)
                SetValue(_DateCreation, value)
            End Set
        End Property

        <Column("UserCreation")>
        Public Property UserCreation As String
            Get
                Return _UserCreation
            End Get
            Set(value As String)
                SetValue(_UserCreation, value)
            End Set
        End Property

        ''' <summary>La date de mise en facturation (Nothing : pas encore facturée).</summary>
        <Column("DtMiseEnFact")>
        Public Property DateMiseFacturation As Date
            Get
                Return _DateMiseFacturation
            End Get
            Set(value As Date)
                SetValue(_DateMiseFacturation, value)
            End Set
        End Property

        <Column("DtLimitePaiement")>
        Public Property DateLimitePaiement As Date
            Get
                Return _DateLimitePaiement
            End Get
            Set(value As Date)
                SetValue(_DateLimitePaiement, value)
            End Set
        End Property

        ''' <summary>Annulée ; l'annulation retient le jour et l'utilisateur, la levée les efface avec le motif.</summary>
        <Column("Annule")>
        Public Property Annule As Boolean
            Get
                Return _Annule
            End Get
            Set(value As Boolean)
                ' Returns at once when the value is unchanged. Setting Annule to True on an
                ' already cancelled invoice therefore keeps the original cancellation day and
                ' user, and setting False on an invoice that is not cancelled leaves its motive in
                ' place.
                If value = _Annule Then Return
                SetValue(_Annule, value)
                ' While Fill is reading a stored row, only the field is set. The stored
                ' cancellation date, user and motive are kept as read, and no payment collection
                ' is loaded for a recalculation.
                If _EnLecture Then Return
                ' Cancelling stamps today's date and the logged-in user. Lifting a cancellation
                ' clears the date, the user and the motive together, so none of the three survives
                ' from the previous cancellation.
                If value Then
                    DateAnnulation = Date.Today
                    UserAnnulation = Global.Lordaren.Apps.GestIpg.GestIpgRuntimeSettings.LoginUtilisateur()
                Else
                    DateAnnulation = Nothing
                    UserAnnulation = Nothing
                    MotifAnnulation = Nothing
                End If
                ' Runs after the cancellation fields change. RecalculerReste reads _Annule, so a
                ' cancelled invoice gets a remaining amount of 0, and lifting the cancellation
                ' restores net minus reductions minus paid. It may load the payments from the
                ' database on first use.
                RecalculerReste()
            End Set
        End Property

        <Column("DtAnnulation")>
        Public Property DateAnnulation As Date
            Get
                Return _DateAnnulation
            End Get
            Set(value As Date)
                SetValue(_DateAnnulation, value)
            End Set
        End Property

        <Column("UserAnnulation")>
        Public Property UserAnnulation As String
            Get
                Return _UserAnnulation
            End Get
            Set(value As String)
                SetValue(_UserAnnulation, value)
            End Set
        End Property

        <Column("MotifAnnulation")>
        Public Property MotifAnnulation As String
            Get
                Return _MotifAnnulation
            End Get
            Set(value As String)
                SetValue(_MotifAnnulation, value)
            End Set
        End Property

#End Region

#Region "Objets liés"

        Private _Articles As ArticleCollection
        Private _Paiements As PaiementCollection

        ''' <summary>Les lignes de la facture, lues à la première demande.</summary>
        Public ReadOnly Property Articles As ArticleCollection
            Get
                ' The lines are loaded once and then kept in _Articles until Reload or Fill clears
                ' them. An unsaved invoice (identifier 0) gets an empty collection and no query is
                ' made.
                If _Articles Is Nothing Then _Articles = If(_IdFacture = 0, New ArticleCollection, ArticleCollection.Load(_IdFacture))
                Return _Articles
            End Get
        End Property

        ''' <summary>Les paiements de la facture, lus à la première demande.</summary>
        Public ReadOnly Property Paiements As PaiementCollection
            Get
                If _Paiements Is Nothing Then
                    ' As with the lines, an unsaved invoice (identifier 0) gets an empty
                    ' collection instead of a database load.
                    _Paiements = If(_IdFacture = 0, New PaiementCollection, PaiementCollection.Load(_IdFacture))
                    ' The handler is attached only when the collection is created, so each
                    ' collection instance has one subscription. Any PaiementsChanged event then
                    ' refreshes the paid total, count, last payment date and remaining amount.
                    AddHandler _Paiements.PaiementsChanged, Sub() RecalculerReste()
                End If
                Return _Paiements
            End Get
        End Property

        ''' <summary>Les diminutions de recette des titres de la facture (aucune tant que la facture n'a pas de titre).</summary>
        Public ReadOnly Property Diminutions As IList
            Get
                ' Goes through Lie with the identifier as key. The loader returns an empty
                ' DiminutionCollection for an unsaved invoice rather than querying with identifier
                ' 0.
                Return Lie("Diminutions", _IdFacture, Function() If(_IdFacture = 0, New DiminutionCollection, DiminutionCollection.Load(_IdFacture)))
            End Get
        End Property

        Public Property Annee As Annee
            Get
                ' An empty or missing year code gives Nothing. The setter stores the two-digit
                ' notation of the Annee it receives, or Nothing when given Nothing.
                Return If(String.IsNullOrEmpty(_CodeAnnee), Nothing, New Annee(_CodeAnnee))
            End Get
            Set(value As Annee)
                CodeAnnee = value?.Notation2Chiffres
            End Set
        End Property

        Public ReadOnly Property Prestation As Prestation
            Get
                ' Without a service code the property returns Nothing and the loader is never
                ' called, so no lookup is made with an empty code.
                Return If(_CodePrestation.HasValue, Lie("Prestation", _CodePrestation, Function() Global.Lordaren.Facturation.Objets.Prestation.GetPrestation(_CodePrestation.Value)), Nothing)
            End Get
        End Property

        Public Property NumeroTiers As Global.Lordaren.Core.Entities.IdentifiantTiers
            Get
                ' The identifier exists only when the tiers type is set. The stored integer is
                ' cast to TypeTiersEnum, and NumTiers or NumDetenteur may still be Nothing inside
                ' it.
                Return If(_TypeTiers.HasValue, New Global.Lordaren.Core.Entities.IdentifiantTiers(CType(_TypeTiers.Value, TypeTiersEnum), _NumTiers, _NumDetenteur), Nothing)
            End Get
            Set(value As Global.Lordaren.Core.Entities.IdentifiantTiers)
                ' The explicit CType(Nothing, Integer?) matters. Without it, If would infer a
                ' non-nullable type from value.TypeTiers, and clearing the tiers would store 0
                ' instead of an empty type.
                CodeTypeTiers = If(value Is Nothing, CType(Nothing, Integer?), value.TypeTiers)
                NumTiers = value?.Numero
                NumDetenteur = value?.NumeroDetenteur
            End Set
        End Property

        Public ReadOnly Property Tiers As Tiers
            Get
                Dim n = NumeroTiers
                ' The key joins the tiers type and number. For example, type 2 with number "045"
                ' gives "2045". The detentor number is not part of the key, and Nothing is
                ' returned when the invoice has no tiers type.
                Return If(n Is Nothing, Nothing, Lie("Tiers", n.TypeTiers & n.Numero, Function() Global.Lordaren.InterServices.Objets.Tiers.GetTiers(n)))
            End Get
        End Property

        ''' <summary>La commande de la facture, lue à la première demande ; Nothing pour une facture sans commande.</summary>
        Public ReadOnly Property Commande As Commande
            Get
                ' Returns Nothing without calling Commande.Load when the invoice has no order
                ' code.
                Return If(_CodeCommande.HasValue, Lie("Commande", _CodeCommande, Function() Global.Lordaren.Facturation.Objets.Commande.Load(_CodeCommande.Value)), Nothing)
            End Get
        End Property

#End Region

#Region "Etats"

        Public ReadOnly Property HasCommande As Boolean
            Get
                Return _CodeCommande.HasValue
            End Get
        End Property

        Public ReadOnly Property HasComplementCotisation As Boolean
            Get
                Return _CodeComplementCotisation.HasValue
            End Get
        End Property

        Public ReadOnly Property HasDemandeFacturation As Boolean
            Get
                Return _CodeDemandeFacturation.HasValue
            End Get
        End Property

        Public ReadOnly Property HasLotPaiements As Boolean
            Get
                Return _CodeLotPaiements.HasValue
            End Get
        End Property

        Public ReadOnly Property HasTitre As Boolean
            Get
                Return _CodeMuseTitre.HasValue
            End Get
        End Property

        Public ReadOnly Property HasPaiements As Boolean
            Get
                ' Counts only the collection's ActiveItems. Reading it loads the payments on first
                ' use.
                Return Paiements.ActiveItems.Count > 0
            End Get
        End Property

        ''' <summary>Vrai si un paiement a été fait sans diminution de recette pour le compenser.</summary>
        Public ReadOnly Property HasPaiementsWithoutDiminutions As Boolean
            Get
                ' True as soon as one active payment exists while DiminutionTTC is exactly 0. For
                ' example, one payment of 50 with no reduction gives True, and the same payment
                ' with a reduction of 10 gives False.
                Return HasPaiements AndAlso _DiminutionTTC = 0
            End Get
        End Property

        Public ReadOnly Property HasIncidentPaiement As Boolean
            Get
                Return Paiements.ActiveItems.Any(Function(p) p.HasIncidentPaiement)
            End Get
        End Property

        Public ReadOnly Property DateIncidentPaiement As Date
            Get
                Dim incidents = Paiements.ActiveItems.Where(Function(p) p.HasIncidentPaiement).ToList
                ' Takes the latest DatePaiement among payments flagged with an incident and
                ' converts it to midnight of that day. With no such payment the result is Nothing,
                ' which is the default Date.
                Return If(incidents.Count = 0, Nothing, incidents.Max(Function(p) p.DatePaiement).ToDateTime(TimeOnly.MinValue))
            End Get
        End Property

        ''' <summary>Les relances comptables de la facture : celles de son titre Muse (aucune sans titre).</summary>
        Public ReadOnly Property HasRelanceCompta As Boolean
            Get
                ' A missing TitreMuse becomes level 0 through If(…, 0), so an invoice without a
                ' Muse title never reports an accounting reminder.
                Return If(TitreMuse?.NiveauRelance, 0) > 0
            End Get
        End Property

        Public ReadOnly Property DateDerniereRelanceCompta As Date
            Get
                ' Gives the default Date when there is no Muse title.
                Return If(TitreMuse Is Nothing, Nothing, TitreMuse.DateDerniereRelance)
            End Get
        End Property

        Public ReadOnly Property LibelleNiveauRelanceCompta As String
            Get
                Return TitreMuse?.LibelleNiveauRelance
            End Get
        End Property

        ''' <summary>Vrai une fois la facture mise en facturation.</summary>
        Public ReadOnly Property EstMiseFacturation As Boolean
            Get
                ' An unset Date equals Nothing, which is the default 01/01/0001. Any other stored
                ' date counts as put into invoicing.
                Return _DateMiseFacturation <> Nothing
            End Get
        End Property

        ''' <summary>Vrai pour une facture mise en facturation et non annulée : ses paiements se saisissent.</summary>
        Public ReadOnly Property EstFacture As Boolean
            Get
                Return EstMiseFacturation AndAlso Not _Annule
            End Get
        End Property

        Public ReadOnly Property DemandeFacturationEstPrelevement As Boolean
            Get
                ' True only for a billing-request invoice whose type code is exactly "P". A "P"
                ' invoice without a request code gives False.
                Return HasDemandeFacturation AndAlso _TypeFacture = "P"
            End Get
        End Property

        Public ReadOnly Property DemandeFacturationDateReglement As Date
            Get
                Dim demande = DemandeFacturation
                ' The request's DateOnly settlement date becomes midnight of that day. It gives
                ' the default Date when there is no request.
                Return If(demande Is Nothing, Nothing, demande.DateReglement.ToDateTime(TimeOnly.MinValue))
            End Get
        End Property

        Public ReadOnly Property DateTitre As Date
            Get
                Return If(Titre Is Nothing, Nothing, Titre.DateTitre)
            End Get
        End Property

        ''' <summary>Une facture titrée ne se modifie plus.</summary>
        Public ReadOnly Property IsReadOnly As Boolean
            Get
                ' Read-only is decided by the title code alone. Cancellation, status and payments
                ' play no part.
                Return HasTitre
            End Get
        End Property

        Public ReadOnly Property IsAllowedAffichage As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property IsAllowedModification As Boolean
            Get
                Return Not IsReadOnly
            End Get
        End Property

#End Region

#Region "Libellés"

        Public ReadOnly Property LibelleAnnee As String
            Get
                Return Annee?.ToString
            End Get
        End Property

        Public ReadOnly Property LibelleOrganismeNomCourt As String
            Get
                Return Organisme?.LibelleCourt
            End Get
        End Property

        Public ReadOnly Property LibelleTypePrestation As String
            Get
                Return Prestation?.LibellePrestation
            End Get
        End Property

        Public ReadOnly Property LibelleTypeFacture As String
            Get
                Return References.Libelle("FATYFA", _TypeFacture)
            End Get
        End Property

        Public ReadOnly Property LibelleStatutLong As String
            Get
                ' A cancelled invoice always shows "Annulée" whatever its status code; otherwise
                ' the FASTFA reference label of the status is used.
                Return If(_Annule, "Annulée", References.Libelle("FASTFA", _Statut))
            End Get
        End Property

        Public ReadOnly Property LibelleTotalHT As String
            Get
                ' "C2" formats with the current culture's currency symbol and two decimals, so the
                ' text changes with the user's regional settings.
                Return _NetHT.ToString("C2")
            End Get
        End Property

        Public ReadOnly Property LibelleTotalTva As String
            Get
                Return _NetTva.ToString("C2")
            End Get
        End Property

        Public ReadOnly Property LibelleTotalTtc As String
            Get
                Return _NetTTC.ToString("C2")
            End Get
        End Property

        Public ReadOnly Property LibelleOrigineCreation As String
            Get
                ' The checks run in order. An invoice carrying both an order code and a
                ' contribution code is labelled "Commande", and one with neither is labelled
                ' "Saisie".
                If HasCommande Then Return "Commande"
                If HasComplementCotisation Then Return "Cotisation"
                Return "Saisie"
            End Get
        End Property

        Public ReadOnly Property LibelleNumCommandeComplet As String
            Get
                Return If(HasCommande, Commande?.LibelleNumeroCommandeComplet, Nothing)
            End Get
        End Property

        Public ReadOnly Property LibelleNumeroDemandeComplet As String
            Get
                ' Loads the billing request again on every read, and a request that no longer
                ' loads gives Nothing rather than an error.
                Return If(HasDemandeFacturation, DemandeFacturation.Load(_CodeDemandeFacturation.Value)?.LibelleNumeroDemandeComplet, Nothing)
            End Get
        End Property

        Public ReadOnly Property LibelleLotPaiementsComplet As String
            Get
                ' Like the request label, this loads the payment batch on each read and gives
                ' Nothing when it does not load.
                Return If(HasLotPaiements, LotPaiements.Load(_CodeLotPaiements.Value)?.LibelleNumeroLotComplet, Nothing)
            End Get
        End Property

        Public ReadOnly Property LibelleNumeroTitreComplet As String
            Get
                Return If(Titre Is Nothing, Nothing, LibelleNumeroTitre & "/" & CodeAnneeTitre)
            End Get
        End Property

        ''' <summary>Le numéro complet de la facture : organisme, année et identifiant ("CARAE-24-000012").</summary>
        Public ReadOnly Property LibelleNumeroFactureComplet As String
            Get
                Return LibelleNumero(_IdFacture)
            End Get
        End Property

        Public ReadOnly Property NombreArticles As Integer
            Get
                ' Counts only active lines and loads them on first use.
                Return Articles.ActiveItems.Count
            End Get
        End Property

        Private Function LibelleNumero(numero As Integer) As String
            ' Example: organisation "ABC", year "24" and identifier 12 give "ABC-24-000012". The
            ' format pads to six digits with the invariant culture. Identifiers above 999999
            ' simply get more digits, and an unsaved invoice shows "000000".
            Return CodeOrganisme & "-" & _CodeAnnee & "-" & numero.ToString("000000", Globalization.CultureInfo.InvariantCulture)
        End Function


#End Region

#Region "Règles"

        ''' <summary>Remplace l'adresse de la facture par celle donnée (celle de facturation du tiers).</summary>
        Public Sub SetCompleteAdresse(adresse As IAdresse)
            ' A missing address leaves the current address fields untouched.
            If adresse Is Nothing Then Return
            ' Trim removes the joining space when one part is missing. For example, civility "M."
            ' with no name gives "M." rather than "M. ".
            Destinataire1 = (If(adresse.Civilite, "") & " " & If(adresse.Nom, "")).Trim
            ' The second recipient and the special distribution line are cleared, so nothing from
            ' the previous address is left mixed with the new one.
            Destinataire2 = Nothing
            ComplementAdresse = adresse.Adresse2
            AdresseVoie = adresse.Adresse1
            DistributionSpeciale = Nothing
            CodePostal = adresse.CodePostal
            Commune = adresse.Commune
            Pays = adresse.Pays
        End Sub

        ''' <summary>Recalcule les totaux depuis les lignes, puis le reste à payer.</summary>
        Public Sub RecalculerTotaux()
            ' Only active lines are summed, so deleted lines drop out of the totals.
            Dim lignes = Articles.ActiveItems
            ' Example: two lines with net HT 100 and 50 give a TotalHT of 150. VAT and TTC are
            ' summed the same way, line by line, rather than recomputed from the HT total.
            TotalHT = lignes.Sum(Function(a) a.NetHT)
            TotalTva = lignes.Sum(Function(a) a.NetTva)
            TotalTtc = lignes.Sum(Function(a) a.NetTTC)
            ' Must come after the totals, because the remaining amount reads the new _NetTTC.
            RecalculerReste()
        End Sub

        ''' <summary>Le payé, le nombre et la date du dernier paiement depuis les paiements ; le reste : le net moins les diminutions et le payé (rien sur une facture annulée).</summary>
        Private Sub RecalculerReste()
            Dim actifs = Paiements.ActiveItems
            ' TotalPaye is set before RestePayer on the next lines reads _TotalPaye. Reversing the
            ' order would compute the remaining amount from the previous paid total.
            TotalPaye = actifs.Sum(Function(p) p.MontantPaye)
            NombrePaiements = actifs.Count
            ' With no active payment the date is Nothing. Otherwise it is the latest DatePaiement
            ' at midnight of that day.
            DerniereDatePaiement = If(actifs.Count = 0, Nothing, actifs.Max(Function(p) p.DatePaiement).ToDateTime(TimeOnly.MinValue))
            ' Example: net TTC 120, reductions 20, and payments of 30 and 50 give a paid total of
            ' 80 and a remaining amount of 20. A cancelled invoice always gets 0, and overpayment
            ' can make the result negative.
            RestePayer = If(_Annule, 0D, _NetTTC - _DiminutionTTC - _TotalPaye)
            ' The status is refreshed last, once the paid total and the remaining amount are up to
            ' date.
            ActualiserStatut()
        End Sub

        ''' <summary>
        ''' Tient la facture à jour depuis sa commande : en-tête, adresse du tiers (à la création ou au changement de tiers),
        ''' une ligne par ligne de commande avec quantité, totaux.
        ''' </summary>
        Friend Sub MajDepuisCommande(cde As Commande)
            ' Must be computed before NumeroTiers is overwritten a few lines below, otherwise the
            ' comparison would always find the same tiers. Object.Equals treats two missing tiers
            ' as equal.
            Dim nouveauTiers = Not Object.Equals(NumeroTiers, cde.NumeroTiers)
            CodeOrganisme = cde.CodeOrganisme
            CodeAnnee = cde.CodeAnnee
            CodePrestation = cde.CodePrestation
            CodeCommande = cde.IdCommande
            TypeFacture = cde.TypeFacture
            NumeroTiers = cde.NumeroTiers
            SecteurCL = cde.SecteurCL
            MoisCL = cde.MoisCL
            ' A command value date of DateOnly.MinValue means no date and is stored as Nothing.
            DateValeur = If(cde.DateValeur = DateOnly.MinValue, Nothing, cde.DateValeur.ToDateTime(TimeOnly.MinValue))
            ' The creation stamp is written once, for a new unsaved invoice that has no creation
            ' date yet. Later updates from the order leave it alone.
            If DataState = DataState.Added AndAlso _DateCreation = Nothing Then
                DateCreation = Date.Now
                UserCreation = Global.Lordaren.Apps.GestIpg.GestIpgRuntimeSettings.LoginUtilisateur()
            End If
            ' The address is replaced only when the tiers changed, so manual edits to the address
            ' survive later updates from the same order. When the order has no tiers, Nothing is
            ' passed and the address is left as it is.
            If nouveauTiers Then SetCompleteAdresse(cde.Tiers?.AdresseFacturation)

            ' Order lines with a zero quantity produce no invoice line.
            Dim lignes = cde.Articles.ActiveItems.Where(Function(a) a.NombreElement <> 0).ToList
            Dim existantes = Articles.ActiveItems
            ' Existing invoice lines are reused by position and renumbered from 1. Example: three
            ' order lines and five active invoice lines update the first three and delete the last
            ' two. Three order lines and two invoice lines update two and add one.
            For i = 0 To lignes.Count - 1
                Dim art As Article
                If i < existantes.Count Then
                    art = existantes(i)
                Else
                    art = New Article
                    Articles.Add(art)
                End If
                ' Reprendre copies the order line onto the invoice line with its 1-based position.
                art.Reprendre(lignes(i), i + 1)
            Next
            For i = lignes.Count To existantes.Count - 1
                existantes(i).Delete()
            Next
            ' The totals and the remaining amount are rebuilt from the lines that were just
            ' synchronised.
            RecalculerTotaux()
        End Sub

#End Region

#Region "Persistance"

        ''' <summary>Enregistre l'en-tête, puis les lignes et les paiements, dans une même transaction.</summary>
        Public Overrides Function SaveToDatabase() As Boolean
            ' Returns the result of the function run by Transaction.Executer. Each step that
            ' returns False stops the remaining steps.
            Return Transaction.Executer(
                Function()
                    ' The header is saved first. The lines and payments take their CodeFacture
                    ' from _IdFacture only after this save, so they carry the identifier the
                    ' header save leaves.
                    If Not MyBase.SaveToDatabase() Then Return False
                    ' A deleted invoice stops here; its lines, payments and CVO summary are not
                    ' saved by this method.
                    If DataState = DataState.Deleted Then Return True
                    ' Only collections that were accessed, and so loaded, are saved. Never-read
                    ' lines and payments are left untouched.
                    If _Articles IsNot Nothing Then
                        For Each a In _Articles
                            ' The foreign key is written only when it differs, which covers lines
                            ' added to a new invoice before it had an identifier.
                            If a.CodeFacture <> _IdFacture Then a.CodeFacture = _IdFacture
                        Next
                        If Not _Articles.SaveToDatabase() Then Return False
                    End If
                    If _Paiements IsNot Nothing Then
                        For Each p In _Paiements
                            If p.CodeFacture <> _IdFacture Then p.CodeFacture = _IdFacture
                        Next
                        If Not _Paiements.SaveToDatabase() Then Return False
                    End If
                    ' The CVO summary is saved last, after the lines and payments, and a failure
                    ' there makes the whole save return False.
                    If Not EnregistrerBilanCvo() Then Return False
                    Return True
                End Function)
        End Function

        ''' <summary>Relit la facture ; ses lignes, paiements et objets liés seront relus à la demande.</summary>
        Public Overrides Function Reload() As Boolean
            ' Reports the base reload's result, but the cached collections and related editions
            ' are cleared even when that reload fails.
            Dim ok = MyBase.Reload()
            ' Clearing the caches makes the next access to Articles or Paiements query the
            ' database again. The payments handler is then attached to the new collection.
            _Articles = Nothing
            _Paiements = Nothing
            InvalidateRelatedEditions()
            Return ok
        End Function

        ''' <summary>Lit la ligne telle qu'elle est enregistrée (l'annulation lue ne recalcule rien : le recalcul corrige ensuite).</summary>
        Public Overrides Sub Fill(row As DataRow)
            ' The flag is up only during the base Fill, so the Annule setter stores the read value
            ' without stamping or recalculating.
            _EnLecture = True
            MyBase.Fill(row)
            _EnLecture = False
            ' The collections belonged to the previous row, so they are dropped and read again on
            ' demand for the identifier just filled.
            _Articles = Nothing
            _Paiements = Nothing
        End Sub

        ''' <summary>Une copie de la facture, avec ses propres lignes et paiements.</summary>
        Public Shadows Function Copy() As Facture
            Dim c = DirectCast(MyBase.Copy(), Facture)
            ' The copy drops the original's collection references, so on first access it builds
            ' its own instances instead of sharing and editing the original's lines and payments.
            c._Articles = Nothing
            c._Paiements = Nothing
            c.CopierEditions()
            Return c
        End Function

        ''' <summary>La facture de cet identifiant, ou Nothing.</summary>
        Public Shared Function Load(idFacture As Integer) As Facture
            Dim c As New FactureCollection
            ' The identifier is passed as a SQL parameter, and an identifier with no row yields
            ' Nothing through FirstOrDefault.
            c.FillWhere("IdFacture = @id", New SqlParameter("@id", idFacture))
            Return c.FirstOrDefault
        End Function

        ''' <summary>La facture d'une commande, ou Nothing.</summary>
        Public Shared Function LoadForCommande(idCommande As Integer) As Facture
            Dim c As New FactureCollection
            c.FillWhere("CdCommande = @id ORDER BY IdFacture LIMIT 1", New SqlParameter("@id", idCommande))
            Return c.FirstOrDefault
        End Function

#End Region

    End Class

    ''' <summary>Une liste de factures.</summary>
    Public Class FactureCollection
        Inherits BaseEntityCollection(Of Facture)

        ''' <summary>
        ''' Returns a new empty collection on every call.
        ''' </summary>
        Public Shared Function NewInstance() As FactureCollection
            Return New FactureCollection
        End Function

    End Class

End Namespace
