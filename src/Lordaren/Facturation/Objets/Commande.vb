Imports System.ComponentModel
Imports GallaTor.Data
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports Lordaren.Core.Entities
Imports Lordaren.Facturation.Objets.ModeleCommande
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>
    ''' Une commande d'un tiers sur une prestation d'une année, faite d'après un bon de commande : ses lignes d'articles,
    ''' son type de facture et de paiement, ses dates. Enregistrée, elle crée puis tient à jour sa facture.
    ''' </summary>
    <Table("dbo.FAC_CDE_COMMANDE", "IdCommande")>
    Partial Public Class Commande
        Inherits EntiteOrganisme

#Region "Colonnes"

        ''' <summary>
        ''' Zero marks an order not yet saved: Articles then starts an empty collection, Facture
        ''' stays Nothing and LibelleNumeroCommande returns Nothing.
        ''' </summary>
        Private _IdCommande As Integer
        ''' <summary>
        ''' An empty or Nothing code means no year, so Annee returns Nothing and ValidateRules
        ''' reports the year as missing.
        ''' </summary>
        Private _CodeAnnee As String
        ''' <summary>
        ''' Zero means no prestation: Prestation returns Nothing without loading anything, and
        ''' ValidateRules rejects the order.
        ''' </summary>
        Private _CodePrestation As Integer
        Private _TypeFacture As String
        Private _TypePaiement As String
        Private _DetailPaiement As String
        Private _BonCommandeUid As String
        Private _DateValeur As DateOnly
        Private _DateRealisationPrestation As Date
        ''' <summary>
        ''' Together with _NumTiers and _NumDetenteur this holds the tiers number; NumeroTiers
        ''' builds an identifier only when this value is present.
        ''' </summary>
        Private _TypeTiers As Integer?
        Private _NumTiers As String
        Private _NumDetenteur As String
        Private _Commentaire As String
        Private _MoisCL As String
        Private _SecteurCL As String
        ''' <summary>
        ''' Kept as a fraction (0.1 for 10 %); TauxRemiseForUser converts it to and from a
        ''' percentage.
        ''' </summary>
        Private _TauxRemise As Decimal
        Private _CodeFabricant As String
        ''' <summary>
        ''' LoadEncoursForLotCde with horsLot True keeps only orders where this column is null.
        ''' </summary>
        Private _CodeLotCommandes As Integer?
        ''' <summary>
        ''' Set only by SaveToDatabase, on the first save of an added order, together with
        ''' _UserCreation.
        ''' </summary>
        Private _DateCreation As Date
        Private _UserCreation As String

        <Column("IdCommande")>
        Public Property IdCommande As Integer
            Get
                Return _IdCommande
            End Get
            Set(value As Integer)
                SetValue(_IdCommande, value)
            End Set
        End Property

        ''' <summary>L'année sur deux chiffres ("24").</summary>
        <Column("CdAnnee")>
        Public Property CodeAnnee As String
            Get
                Return _CodeAnnee
            End Get
            Set(value As String)
                SetValue(_CodeAnnee, value)
            End Set
        End Property

        <Column("CdPrestation")>
        Public Property CodePrestation As Integer
            Get
                Return _CodePrestation
            End Get
            Set(value As Integer)
                SetValue(_CodePrestation, value)
            End Set
        End Property

        ''' <summary>Le type de facture (FATYFA).</summary>
        <Column("TypeFacture")>
        Public Property TypeFacture As String
            Get
                Return _TypeFacture
            End Get
            Set(value As String)
                ' An empty string is stored as Nothing, so an empty and a missing invoice type are
                ' the same to ValidateRules and to the "R" test there.
                SetValue(_TypeFacture, If(String.IsNullOrEmpty(value), Nothing, value))
            End Set
        End Property

        ''' <summary>Le type de paiement (FATYPA) d'une commande réglée à la commande.</summary>
        <Column("TypePaiement")>
        Public Property TypePaiement As String
            Get
                Return _TypePaiement
            End Get
            Set(value As String)
                SetValue(_TypePaiement, If(String.IsNullOrEmpty(value), Nothing, value))
            End Set
        End Property

        <Column("DetailPaiement")>
        Public Property DetailPaiement As String
            Get
                Return _DetailPaiement
            End Get
            Set(value As String)
                SetValue(_DetailPaiement, If(String.IsNullOrEmpty(value), Nothing, value))
            End Set
        End Property

        ''' <summary>L'identifiant du modèle de bon de commande d'après lequel la commande est faite.</summary>
        <Column("BonCommandeUid")>
        Public Property BonCommandeUid As String
            Get
                Return _BonCommandeUid
            End Get
            Set(value As String)
                SetValue(_BonCommandeUid, If(String.IsNullOrEmpty(value), Nothing, value))
            End Set
        End Property

        ''' <summary>La date de valeur, à laquelle les tarifs sont pris.</summary>
        <Column("DtValeur")>
        Public Property DateValeur As DateOnly
            Get
                Return _DateValeur
            End Get
            Set(value As DateOnly)
                SetValue(_DateValeur, value)
            End Set
        End Property

        <Column("DtRealisationPrestation")>
        Public Property DateRealisationPrestation As Date
            Get
                Return _DateRealisationPrestation
            End Get
            Set(value As Date)
                SetValue(_DateRealisationPrestation, value)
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

        <Column("Commentaire")>
        Public Property Commentaire As String
            Get
                Return _Commentaire
            End Get
            Set(value As String)
                SetValue(_Commentaire, value)
            End Set
        End Property

        ''' <summary>Le mois de contrôle laitier (FAMOCL), pour les bons à période.</summary>
        <Column("MoisCL")>
        Public Property MoisCL As String
            Get
                Return _MoisCL
            End Get
            Set(value As String)
                SetValue(_MoisCL, If(String.IsNullOrEmpty(value), Nothing, value))
            End Set
        End Property

        ''' <summary>Le secteur de contrôle laitier.</summary>
        <Column("SecteurCL")>
        Public Property SecteurCL As String
            Get
                Return _SecteurCL
            End Get
            Set(value As String)
                SetValue(_SecteurCL, If(String.IsNullOrEmpty(value), Nothing, value))
            End Set
        End Property

        ''' <summary>La remise exceptionnelle de la commande (0,1 pour 10 %), ajoutée à celle du prélèvement.</summary>
        <Column("TauxRemise")>
        Public Property TauxRemise As Decimal
            Get
                Return _TauxRemise
            End Get
            Set(value As Decimal)
                SetValue(_TauxRemise, value)
            End Set
        End Property

        ''' <summary>Le fabricant (CDFABR) à qui le bon de commande fabricant est adressé.</summary>
        <Column("CdFabricant")>
        Public Property CodeFabricant As String
            Get
                Return _CodeFabricant
            End Get
            Set(value As String)
                SetValue(_CodeFabricant, If(String.IsNullOrEmpty(value), Nothing, value))
            End Set
        End Property

        ''' <summary>Le lot de la commande ; Nothing tant qu'elle est en cours.</summary>
        <Column("CdLotCommandes")>
        Public Property CodeLotCommandes As Integer?
            Get
                Return _CodeLotCommandes
            End Get
            Set(value As Integer?)
                SetValue(_CodeLotCommandes, value)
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

#End Region

#Region "Objets liés"

        ''' <summary>
        ''' Nothing until Articles is first read; Reload and Fill put it back to Nothing so the
        ''' lines are read again.
        ''' </summary>
        Private _Articles As CdeArticleCollection
        ''' <summary>
        ''' May legitimately be Nothing (no invoice yet), so _FactureLue, not a Nothing test,
        ''' records that the lookup has been done and keeps it from being repeated.
        ''' </summary>
        Private _Facture As Facture
        Private _FactureLue As Boolean

        Public Property Annee As Annee
            Get
                ' A new Annee is built on each read from the two-digit code.
                Return If(String.IsNullOrEmpty(_CodeAnnee), Nothing, New Annee(_CodeAnnee))
            End Get
            Set(value As Annee)
                ' Giving Nothing clears the code, which ValidateRules then rejects.
                CodeAnnee = value?.Notation2Chiffres
            End Set
        End Property

        <Browsable(False)>
        Public Property Prestation As Prestation
            Get
                ' The loader is handed to Lie with the prestation code; a zero code returns
                ' Nothing without calling it.
                Return If(_CodePrestation = 0, Nothing, Lie("Prestation", _CodePrestation, Function() Global.Lordaren.Facturation.Objets.Prestation.GetPrestation(_CodePrestation)))
            End Get
            Set(value As Prestation)
                CodePrestation = If(value Is Nothing, 0, value.IdPrestation)
            End Set
        End Property

        Public Property NumeroTiers As Global.Lordaren.Core.Entities.IdentifiantTiers
            Get
                Return If(_TypeTiers.HasValue, New Global.Lordaren.Core.Entities.IdentifiantTiers(CType(_TypeTiers.Value, TypeTiersEnum), _NumTiers, _NumDetenteur), Nothing)
            End Get
            Set(value As Global.Lordaren.Core.Entities.IdentifiantTiers)
                If Object.Equals(value, NumeroTiers) Then Return
                ' The CType is needed: If(cond, Nothing, Integer) would type the result as Integer
                ' and turn Nothing into 0, giving a tiers type of 0 instead of no tiers.
                CodeTypeTiers = If(value Is Nothing, CType(Nothing, Integer?), value.TypeTiers)
                NumTiers = value?.Numero
                NumDetenteur = value?.NumeroDetenteur
                ' Tiers and the billing address are derived from the three tiers fields, so
                ' displays are told they changed as well.
                OnPropertyChanged(NameOf(Tiers))
                OnPropertyChanged(NameOf(AdresseFacturationFormatted))
            End Set
        End Property

        ''' <summary>Le tiers de la commande ; le donner fixe le numéro de tiers.</summary>
        <Browsable(False)>
        Public Property Tiers As Tiers
            Get
                Dim n = NumeroTiers
                ' The value given to Lie joins the tiers type number and the tiers number, e.g.
                ' type 1 and "67123456" give "167123456"; an invalid number returns Nothing
                ' without loading a tiers.
                Return If(n Is Nothing OrElse Not n.IsValid, Nothing, Lie("Tiers", CInt(n.TypeTiers) & n.Numero, Function() Global.Lordaren.InterServices.Objets.Tiers.GetTiers(n)))
            End Get
            Set(value As Tiers)
                ' Nothing is ignored here, so the tiers cannot be cleared through this property;
                ' setting NumeroTiers to Nothing does that.
                If value IsNot Nothing Then NumeroTiers = value.NumeroTiers
            End Set
        End Property

        ''' <summary>Les lignes de la commande, lues à la première demande.</summary>
        <Browsable(False)>
        Public ReadOnly Property Articles As CdeArticleCollection
            Get
                ' Loaded by order id for a saved order, empty for a new one, and in both cases
                ' passed through Suivre so quantity edits mark the order as modified.
                If _Articles Is Nothing Then _Articles = Suivre(If(_IdCommande = 0, CdeArticleCollection.NewInstance, CdeArticleCollection.Load(_IdCommande)))
                Return _Articles
            End Get
        End Property

        ''' <summary>Une quantité changée sur une ligne modifie la commande.</summary>
        Private Function Suivre(lignes As CdeArticleCollection) As CdeArticleCollection
            ' Only a change of NombreElement on a line marks the order; adding or removing lines
            ' does not, which is why SaveToDatabase also looks at Articles.ChangedItems.
            If lignes IsNot Nothing Then AddHandler lignes.ListChanged, Sub(s, e) If e.PropertyDescriptor?.Name = NameOf(CdeArticle.NombreElement) Then MarquerModifiee()
            Return lignes
        End Function

        ''' <summary>La facture de la commande, lue à la première demande ; Nothing avant le premier enregistrement.</summary>
        <Browsable(False)>
        Public ReadOnly Property Facture As Facture
            Get
                ' The flag, not _Facture, decides whether to query, so an order without an invoice
                ' is not looked up again on every read.
                If Not _FactureLue Then
                    _Facture = If(_IdCommande = 0, Nothing, Global.Lordaren.Facturation.Objets.Facture.LoadForCommande(_IdCommande))
                    _FactureLue = True
                End If
                Return _Facture
            End Get
        End Property

        ''' <summary>Le lot de la commande, ou Nothing.</summary>
        <Browsable(False)>
        Public ReadOnly Property LotCommandes As LotCde
            Get
                ' The nullable lot code is given to Lie together with the loader, which runs only
                ' when a lot code is present.
                Return If(_CodeLotCommandes.HasValue, Lie("Lot", _CodeLotCommandes, Function() LotCde.Load(_CodeLotCommandes.Value)), Nothing)
            End Get
        End Property

        ''' <summary>Le bon de commande de la commande dans le catalogue de sa prestation, ou Nothing.</summary>
        <Browsable(False)>
        Public ReadOnly Property ModeleBonCommande As BonCommande
            Get
                ' Both the prestation and the year are needed to find the bon in the catalogue;
                ' without either, Nothing is returned.
                If Prestation Is Nothing OrElse Annee Is Nothing Then Return Nothing
                ' The value given to Lie joins prestation, year and bon identifier, e.g. 12, "24"
                ' and "B1" give "12|24|B1".
                Return Lie("Bon", _CodePrestation & "|" & _CodeAnnee & "|" & _BonCommandeUid,
                           Function() CatalogueBonCommande.NewInstance.GetBon(Prestation, Annee, _BonCommandeUid))
            End Get
        End Property

        ''' <summary>La règle que le bon de commande ajoute à l'enregistrement, ou Nothing.</summary>
        <Browsable(False)>
        Public Property Validator As ExternalEntityValidationFunc

#End Region

#Region "Facture"

        ''' <summary>La facture de la commande est annulée ; l'annuler retient le jour et l'utilisateur.</summary>
        Public Property FactureAnnule As Boolean
            Get
                ' Reading Facture may load the invoice the first time.
                Return Facture IsNot Nothing AndAlso Facture.Annule
            End Get
            Set(value As Boolean)
                ' Without an invoice, or when the value is unchanged, nothing happens and no
                ' notification is raised.
                If Facture Is Nothing OrElse Facture.Annule = value Then Return
                Facture.Annule = value
                ' The change is held on the invoice object, so the order is marked as modified for
                ' SaveToDatabase to go past its early exit and save the invoice.
                MarquerModifiee()
                OnPropertyChanged(NameOf(FactureAnnule))
                ' Date, user and motif are read from the invoice, so displays are told all of them
                ' may have changed along with the flag.
                OnPropertyChanged(NameOf(FactureDateAnnulation))
                OnPropertyChanged(NameOf(FactureUserAnnulation))
                OnPropertyChanged(NameOf(FactureMotifAnnulation))
            End Set
        End Property

        Public Property FactureMotifAnnulation As String
            Get
                Return Facture?.MotifAnnulation
            End Get
            Set(value As String)
                ' Unchanged motif or no invoice: no change is made and the order is not marked.
                If Facture Is Nothing OrElse Facture.MotifAnnulation = value Then Return
                Facture.MotifAnnulation = value
                MarquerModifiee()
                OnPropertyChanged(NameOf(FactureMotifAnnulation))
            End Set
        End Property

        Public ReadOnly Property FactureUserAnnulation As String
            Get
                Return Facture?.UserAnnulation
            End Get
        End Property

        Public ReadOnly Property FactureDateAnnulation As Date?
            Get
                ' A Date equal to Nothing is the default Date value, so an invoice that was never
                ' cancelled gives Nothing rather than that default date.
                If Facture Is Nothing OrElse Facture.DateAnnulation = Nothing Then Return Nothing
                Return Facture.DateAnnulation
            End Get
        End Property

        ''' <summary>Une commande est validée quand sa facture est mise en facturation : elle ne se modifie ni ne se supprime plus.</summary>
        Public ReadOnly Property CommandeValidee As Boolean
            Get
                ' An order without an invoice (never saved) is never validated.
                Return Facture IsNot Nothing AndAlso Facture.EstMiseFacturation
            End Get
        End Property

        Public ReadOnly Property IsReadOnly As Boolean
            Get
                Return CommandeValidee
            End Get
        End Property

        Public ReadOnly Property IsAllowedModification As Boolean
            Get
                ' An order without an invoice is always allowed to change; otherwise the invoice
                ' decides.
                Return Facture Is Nothing OrElse Facture.IsAllowedModification
            End Get
        End Property

        Private Sub MarquerModifiee()
            ' Only an unchanged order moves to Modified; Added and Deleted states are left as they
            ' are, so a new order is still inserted and a deleted one still removed.
            If DataState = DataState.Unchanged Then DataState = DataState.Modified
        End Sub

#End Region

#Region "Totaux"

        Private ReadOnly Property Total As Montants
            Get
                ' Recomputed from the lines on every read, nothing is stored; only active lines
                ' count, so lines removed from the collection are left out.
                Dim t As New Montants(0, 0)
                For Each a In Articles.ActiveItems
                    ' Net amounts are summed with the Montants addition, e.g. lines of 10 and 5 HT
                    ' give 15 HT, with the VAT summed likewise.
                    t += a.Net
                Next
                Return t
            End Get
        End Property

        Public ReadOnly Property TotalHT As Decimal
            Get
                Return Total.HT
            End Get
        End Property

        Public ReadOnly Property TotalTva As Decimal
            Get
                Return Total.Tva
            End Get
        End Property

        Public ReadOnly Property TotalTtc As Decimal
            Get
                Return Total.TTC
            End Get
        End Property

        ''' <summary>La remise exceptionnelle en pourcentage (10 pour 10 %).</summary>
        Public Property TauxRemiseForUser As Decimal
            Get
                ' 0.1 stored is shown as 10; giving 10 stores 0.1.
                Return _TauxRemise * 100D
            End Get
            Set(value As Decimal)
                TauxRemise = value / 100D
            End Set
        End Property

        ''' <summary>Dit aux affichages que les totaux ont changé (après un changement de quantité ou de remise).</summary>
        Public Sub RecalculTotaux()
            ' The totals are derived on each read, so announcing them is all a recalculation
            ' needs.
            OnPropertyChanged(NameOf(TotalHT))
            OnPropertyChanged(NameOf(TotalTva))
            OnPropertyChanged(NameOf(TotalTtc))
        End Sub

#End Region

#Region "Libellés"

        Public ReadOnly Property LibelleAnnee As String
            Get
                Return Annee?.ToString
            End Get
        End Property

        Public ReadOnly Property LibelleNumeroCommande As String
            Get
                ' Six digits with leading zeros in any culture, e.g. 12 gives "000012"; an unsaved
                ' order (zero or less) gives Nothing.
                Return If(_IdCommande <= 0, Nothing, _IdCommande.ToString("000000", Globalization.CultureInfo.InvariantCulture))
            End Get
        End Property

        ''' <summary>Le numéro complet : organisme, année et numéro ("CARAE-24-000012").</summary>
        Public ReadOnly Property LibelleNumeroCommandeComplet As String
            Get
                ' For an unsaved order the number part is Nothing, so the label ends with the year
                ' and a trailing dash.
                Return CodeOrganisme & "-" & _CodeAnnee & "-" & LibelleNumeroCommande
            End Get
        End Property

        Public ReadOnly Property LibelleNumLotCommandes As String
            Get
                Return LotCommandes?.LibelleNumeroLotComplet
            End Get
        End Property

        Public ReadOnly Property LibelleTypePrestation As String
            Get
                Return Prestation?.LibellePrestation
            End Get
        End Property

        Public ReadOnly Property LibelleTypeFacture As String
            Get
                ' The label is looked up in the FATYFA references for the stored type; the shared
                ' label lookup handles a missing type.
                Return References.Libelle("FATYFA", _TypeFacture)
            End Get
        End Property

        ''' <summary>Le numéro du tiers tel qu'il s'affiche ("67 123 456").</summary>
        Public ReadOnly Property IdentifiantTiers As String
            Get
                ' Formats the stored number directly, without the tiers type or the holder number.
                Return Global.Lordaren.Core.Entities.IdentifiantTiers.Formater(_NumTiers)
            End Get
        End Property

        Public ReadOnly Property DenominationTiers As String
            Get
                Return Tiers?.DenominationTiers
            End Get
        End Property

        Public ReadOnly Property CommuneTiers As String
            Get
                Return Tiers?.CommuneTiers
            End Get
        End Property

        ''' <summary>L'adresse de facturation : celle de la facture une fois créée, sinon celle du tiers.</summary>
        Public ReadOnly Property AdresseFacturationFormatted As String
            Get
                Dim f = Facture
                ' The invoice address is used only while the invoice belongs to the same tiers;
                ' after the tiers is changed and before the next save, the tiers' own billing
                ' address is shown instead.
                If f IsNot Nothing AndAlso Object.Equals(f.NumeroTiers, NumeroTiers) Then
                    ' Blank parts are dropped, and postal code and commune are trimmed together so
                    ' a missing one leaves no stray space or empty line.
                    Return String.Join(Environment.NewLine, {f.Destinataire1, f.Destinataire2, f.AdresseVoie, f.ComplementAdresse, (f.CodePostal & " " & f.Commune).Trim, f.Pays}.Where(Function(l) Not String.IsNullOrWhiteSpace(l)))
                End If
                ' Without a tiers or a billing address, Nothing is returned.
                Dim a = Tiers?.AdresseFacturation
                If a Is Nothing Then Return Nothing
                Return String.Join(Environment.NewLine, {(a.Civilite & " " & a.Nom).Trim, a.Adresse1, a.Adresse2, (a.CodePostal & " " & a.Commune).Trim, a.Pays}.Where(Function(l) Not String.IsNullOrWhiteSpace(l)))
            End Get
        End Property

#End Region

#Region "Articles particuliers"

        ''' <summary>Les lignes dont la référence est de ce type spécial (FATYRA).</summary>
        Private Function LignesDeType(typeSpecial As String) As IEnumerable(Of CdeArticle)
            ' Lines without a tariff article are left out, as their reference type cannot be
            ' found.
            Return Articles.ActiveItems.Where(Function(a) a.TarifArticle IsNot Nothing AndAlso TypeSpecialReference(a.TarifArticle.CodeReference) = typeSpecial)
        End Function

        ''' <summary>Vrai si le bon de la commande propose un article de ce type spécial.</summary>
        Private Function BonProposeType(typeSpecial As String) As Boolean
            Dim bon = ModeleBonCommande
            ' Every article of every group of the bon is checked; without a bon the answer is
            ' False.
            Return bon IsNot Nothing AndAlso bon.Groupes.Values.SelectMany(Function(g) g.Articles.Values).Any(Function(b) TypeSpecialReference(b.CodeReferenceArticle) = typeSpecial)
        End Function

        Private Function TypeSpecialReference(codeReference As Integer) As String
            ' The reference is looked up once through Lie by its code; a reference that is not
            ' found gives a Nothing type, which matches no special type.
            Return Lie("TypeRef", codeReference, Function() ReferenceArticle.GetReferenceArticle(codeReference)?.TypeSpecial)
        End Function

        Private Function LibelleNombre(typeSpecial As String) As String
            ' Nothing when the bon does not offer the type, otherwise the sum of quantities in the
            ' current culture with up to two decimals, e.g. 2.5 gives "2,5" in French and 3 gives
            ' "3".
            Return If(BonProposeType(typeSpecial), LignesDeType(typeSpecial).Sum(Function(a) a.NombreElement).ToString("0.##", Globalization.CultureInfo.CurrentCulture), Nothing)
        End Function

        Public ReadOnly Property CanHaveCarnets As Boolean
            Get
                Return BonProposeType(TypeSpecialCarnet)
            End Get
        End Property

        Public ReadOnly Property CanHaveFeuillets As Boolean
            Get
                Return BonProposeType(TypeSpecialFeuillet)
            End Get
        End Property

        Public ReadOnly Property CanHaveBouclesR97OC As Boolean
            Get
                Return BonProposeType(TypeSpecialBoucleR97OC)
            End Get
        End Property

        Public ReadOnly Property LibelleNombreCarnets As String
            Get
                Return LibelleNombre(TypeSpecialCarnet)
            End Get
        End Property

        Public ReadOnly Property LibelleNombreFeuillets As String
            Get
                Return LibelleNombre(TypeSpecialFeuillet)
            End Get
        End Property

        Public ReadOnly Property LibelleAvecBouclesR97OC As String
            Get
                If Not CanHaveBouclesR97OC Then Return Nothing
                ' "Oui" as soon as one line of that type has a quantity other than zero, "Non"
                ' otherwise, Nothing when the bon offers no such article.
                Return If(LignesDeType(TypeSpecialBoucleR97OC).Any(Function(a) a.NombreElement <> 0), "Oui", "Non")
            End Get
        End Property

        ''' <summary>Les types spéciaux de références (FATYRA) que les listes de commandes comptent à part.</summary>
        Public Const TypeSpecialCarnet As String = "CARN"
        ''' <summary>
        ''' Compared with the TypeSpecial of a reference article by TypeSpecialReference.
        ''' </summary>
        Public Const TypeSpecialFeuillet As String = "FEUI"
        Public Const TypeSpecialBoucleR97OC As String = "R97"

#End Region

#Region "Règles"

        Protected Overrides Sub ValidateRules(errors As List(Of String))
            ' The base rules run first; each missing item adds its own message, so all problems
            ' are reported together.
            MyBase.ValidateRules(errors)
            If Annee Is Nothing Then errors.Add("L'année de la commande est obligatoire.")
            If _CodePrestation = 0 Then errors.Add("La prestation de la commande est obligatoire.")
            ' NumeroTiers is rebuilt from the fields on each read; a missing tiers type gives
            ' Nothing.
            If NumeroTiers Is Nothing OrElse Not NumeroTiers.IsValid Then errors.Add("Le tiers de la commande est obligatoire.")
            If String.IsNullOrEmpty(_TypeFacture) Then errors.Add("Le type de facture est obligatoire.")
            ' The payment type is required only for invoice type "R"; other types may leave it
            ' empty.
            If _TypeFacture = "R" AndAlso String.IsNullOrEmpty(_TypePaiement) Then errors.Add("Le type de paiement d'une commande réglée à la commande est obligatoire.")
        End Sub

        ''' <summary>Une commande validée ne se supprime pas.</summary>
        Protected Overrides Function CanBeDeleted() As Boolean
            ' Only a validated order, whose invoice has been put into invoicing, is refused.
            Return Not CommandeValidee
        End Function

#End Region

#Region "Persistance"

        ''' <summary>
        ''' Enregistre la commande (après ses règles et celle de son bon), ses lignes, puis crée ou met à jour sa
        ''' facture, dans une même transaction. Une commande supprimée emporte ses lignes et sa facture.
        ''' </summary>
        Public Overrides Function SaveToDatabase() As Boolean
            ' A deleted order goes straight to the base save, without validation or the line and
            ' invoice steps.
            If DataState = DataState.Deleted Then Return MyBase.SaveToDatabase()
            ' Nothing to write: no header change, no changed line and no changed invoice returns
            ' True without touching the database; reading Facture here may load it.
            If DataState = DataState.Unchanged AndAlso Not Articles.ChangedItems.Any AndAlso (Facture Is Nothing OrElse Not Facture.IsDirty) Then Return True
            ' Own rules first, then the bon's rule; either one failing stops the save before
            ' anything is written.
            If Not Validate() Then Return False
            If Validator IsNot Nothing AndAlso Not Validator.Invoke() Then Return False
            If DataState = DataState.Added Then
                ' Creation date and user are stamped only on the first save of a new order.
                DateCreation = Date.Now
                UserCreation = Global.Lordaren.Apps.GestIpg.GestIpgRuntimeSettings.LoginUtilisateur()
            End If
            ' When only lines or the invoice changed, the header is marked as modified too, so it
            ' is written in the same pass.
            If DataState = DataState.Unchanged Then DataState = DataState.Modified
            ' The header, the lines and the invoice are saved in this order inside the
            ' transaction; any step returning False ends the function with False.
            Dim ok = Transaction.Executer(
                Function()
                    ' The header is saved first so that, for a new order, the lines below take
                    ' _IdCommande as it stands after this save.
                    If Not MyBase.SaveToDatabase() Then Return False
                    For Each a In Articles
                        ' Lines are pointed at this order, which matters for lines added to a new
                        ' order before it had an id.
                        If a.CodeCommande <> _IdCommande Then a.CodeCommande = _IdCommande
                    Next
                    If Not Articles.SaveToDatabase() Then Return False
                    ' A first save creates the invoice; later saves update the existing one from
                    ' the order.
                    Dim f = If(Facture, New Global.Lordaren.Facturation.Objets.Facture)
                    f.MajDepuisCommande(Me)
                    If Not f.SaveToDatabase() Then Return False
                    ' The saved invoice is kept and marked as read, so the next Facture read does
                    ' not query it again.
                    _Facture = f
                    _FactureLue = True
                    Return True
                End Function)
            ' The message uses the last error when there is one, otherwise a generic database
            ' wording.
            If Not ok Then GallaTor.UI.Core.UserMessage.MessageCritical("Enregistrement impossible", "La commande n'a pas pu être enregistrée : {0}", If(LastError?.Message, "erreur de la base de données."))
            Return ok
        End Function

        ''' <summary>Lit les lignes, la facture et les éditions de la commande.</summary>
        Public Sub LoadAllRelated()
            ' Reading Articles and Facture is enough to load them; the local variables only
            ' trigger the getters.
            Dim a = Articles
            Dim f = Facture
            ReloadRelatedEditions()
        End Sub

        ''' <summary>Termine la saisie en cours (rien à faire : les propriétés sont à jour à chaque changement).</summary>
        Public Sub EndEdit()
        End Sub

        ''' <summary>Relit la commande ; ses lignes, sa facture et ses éditions seront relues à la demande.</summary>
        Public Overrides Function Reload() As Boolean
            Dim ok = MyBase.Reload()
            ' The caches are cleared so the lines and the invoice are read again at the next
            ' request, matching the reloaded header.
            _Articles = Nothing
            _Facture = Nothing
            _FactureLue = False
            ReloadRelatedEditions()
            Return ok
        End Function

        Public Overrides Sub Fill(row As DataRow)
            MyBase.Fill(row)
            ' A refill from a data row may be another order, so cached lines and invoice are
            ' dropped.
            _Articles = Nothing
            _Facture = Nothing
            _FactureLue = False
        End Sub

        ''' <summary>Une copie de la commande avec ses propres lignes et sa propre facture : la modifier ne touche pas l'original.</summary>
        Public Shadows Function Copy() As Commande
            Dim c = DirectCast(MyBase.Copy(), Commande)
            ' The copy gets its own lines, watched by Suivre on the copy, so quantity edits mark
            ' the copy and not the original.
            c._Articles = c.Suivre(_Articles?.Copy)
            ' The invoice is copied only if it was already loaded; otherwise the copy reads it on
            ' demand.
            c._Facture = _Facture?.Copy
            ' The copy starts without the bon rule; it must be given again if needed.
            c.Validator = Nothing
            c.CopierEditions()
            Return c
        End Function

        ''' <summary>La commande de cet identifiant, ou Nothing.</summary>
        Public Shared Function Load(idCommande As Integer) As Commande
            Dim c As New CommandeCollection
            ' The id is passed as a SQL parameter.
            c.FillWhere("IdCommande = @id", New SqlParameter("@id", idCommande))
            ' No matching row gives Nothing.
            Return c.FirstOrDefault
        End Function

#End Region

    End Class

    ''' <summary>Une liste de commandes.</summary>
    Public Class CommandeCollection
        Inherits BaseEntityCollection(Of Commande)

        Public Sub New()
        End Sub

        Public Sub New(items As IEnumerable(Of Commande))
            MyBase.New(items)
        End Sub

        Public Shared Function NewInstance() As CommandeCollection
            Return New CommandeCollection
        End Function

        Public Shared Function NewInstance(items As IEnumerable(Of Commande)) As CommandeCollection
            Return New CommandeCollection(items)
        End Function

        ''' <summary>Retirer une commande de la liste la supprime aussi de la base (vrai par défaut).</summary>
        Public Property DeleteOnListRemove As Boolean = True

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim c = Item(index)
            ' An added order has never been written, so it only leaves the list; any other is
            ' deleted in the database first.
            If DeleteOnListRemove AndAlso c.DataState <> DataState.Added Then
                ' If the deletion or its save fails, the order stays in the list.
                If Not c.Delete() OrElse Not c.SaveToDatabase() Then Return
            End If
            MyBase.RemoveItem(index)
        End Sub

        ''' <summary>Ajoute les commandes d'une autre liste (copiées si copier) ; modifiable : sans effet ici, les commandes se modifient toujours.</summary>
        Public Overloads Sub Fill(modifiable As Boolean, copier As Boolean, commandes As IEnumerable(Of Commande))
            ' ToList takes a snapshot, so the source can be this same list without changing it
            ' while it is enumerated.
            For Each c In commandes.ToList
                ' With copier each order is added as a copy with its own lines and invoice;
                ' otherwise the same objects are shared.
                Add(If(copier, c.Copy, c))
            Next
        End Sub

        ''' <summary>Lit les lignes, factures et éditions de chaque commande.</summary>
        Public Sub ForceLoadItemsRelatedElements()
            For Each c In Me
                c.LoadAllRelated()
            Next
        End Sub

        Public ReadOnly Property SelectedItemsCanBeDeleted As Boolean
            Get
                Dim s = SelectedItems
                ' True when something is selected and at least one selected order is not
                ' validated, even if others are.
                Return s.Count > 0 AndAlso s.Any(Function(c) Not c.CommandeValidee)
            End Get
        End Property

        Public ReadOnly Property SelectedItemsCanEditRecu As Boolean
            Get
                ' True as soon as one selected order allows it.
                Return SelectedItems.Any(Function(c) c.CanEditRecu)
            End Get
        End Property

        Public ReadOnly Property SelectedItemsCanEditBonCommandeFabricant As Boolean
            Get
                ' True as soon as one selected order allows it.
                Return SelectedItems.Any(Function(c) c.CanEditBonCommandeFabricant)
            End Get
        End Property

        ''' <summary>
        ''' Les commandes en cours (hors lot) d'un organisme, d'une année et d'une catégorie de prestations, des types de
        ''' facture cochés (F facture, R reçu, P prélèvement, O Octagri ; autresTypes : tout autre type), des tiers du
        ''' département choisi (Aucun : tous) ; horsLot False : celles des lots aussi.
        ''' </summary>
        Public Shared Function LoadEncoursForLotCde(org As Organisme, annee As Annee, categorie As CategoriePrestation,
                                                    facture As Boolean, recu As Boolean, prelevement As Boolean, autresTypes As Boolean,
                                                    octagri As Boolean, departement As Departement, horsLot As Boolean,
                                                    handler As DataWorkerEventHandler) As CommandeCollection
            ' Only the checked types go into the array given to @types.
            Dim types As New List(Of String)
            If facture Then types.Add("F")
            If recu Then types.Add("R")
            If prelevement Then types.Add("P")
            If octagri Then types.Add("O")
            Dim sql = "SELECT c.* FROM dbo.FAC_CDE_COMMANDE c INNER JOIN dbo.FAC_PRESTATIONS p ON p.IdPrestation = c.CdPrestation " &
                      "WHERE c.CdOrganisme = @org AND c.CdAnnee = @an AND p.CdCategorie = @cat " &
                      "AND (c.TypeFacture = ANY(@types)" & If(autresTypes, " OR c.TypeFacture NOT IN ('F', 'R', 'P', 'O')", "") & ")"
            ' horsLot True keeps only orders not yet in a lot; False adds those already in a lot.
            If horsLot Then sql &= " AND c.CdLotCommandes IS NULL"
            Dim deps As New List(Of String)
            ' Aucun adds no filter; Alsace keeps tiers numbers starting with 67 or 68; any other
            ' value is its number on two digits, e.g. 5 gives "05".
            Select Case departement
                Case Departement.Aucun
                Case Departement.Alsace
                    deps.AddRange({"67", "68"})
                Case Else
                    deps.Add(CInt(departement).ToString("00", Globalization.CultureInfo.InvariantCulture))
            End Select
            ' Compared with the first two characters of the tiers number; with no departement the
            ' condition is left out.
            If deps.Count > 0 Then sql &= " AND LEFT(c.NumTiers, 2) = ANY(@deps)"
            ' Sorted by tiers, then by order number.
            sql &= " ORDER BY c.NumTiers, c.IdCommande"
            Dim c As New CommandeCollection
            Using db As New DataWorker
                ' Both arrays are always passed, even when empty; the departement filter is only
                ' in the text when the list is not empty.
                c.Fill(db.GetDataTable(handler, CommandType.Text, sql,
                                       New SqlParameter("@org", org.IdOrganisme), New SqlParameter("@an", annee.Notation2Chiffres),
                                       New SqlParameter("@cat", categorie.IdCategorie), New SqlParameter("@types", types.ToArray), New SqlParameter("@deps", deps.ToArray)))
            End Using
            Return c
        End Function

        ''' <summary>Les commandes d'un lot, par tiers.</summary>
        Public Shared Function LoadForLot(idLot As Integer) As CommandeCollection
            Dim c As New CommandeCollection
            ' The ORDER BY is part of the condition text given to FillWhere.
            c.FillWhere("CdLotCommandes = @lot ORDER BY NumTiers, IdCommande", New SqlParameter("@lot", idLot))
            Return c
        End Function

    End Class

End Namespace
