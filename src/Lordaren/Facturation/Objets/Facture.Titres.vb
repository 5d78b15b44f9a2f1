Imports GallaTor.Objets.Editions
Imports Lordaren.Facturation.Editions
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ' La facture et son titre, ses copies de titre, avis de prélèvement et lettres d'abandon de CVO.
    Partial Public Class Facture

        ''' <summary>
        ''' _Titre holds the loaded title and _TitreLu records that a lookup was done. A facture
        ''' without a title therefore keeps returning Nothing from the cache instead of querying
        ''' again on every read.
        ''' </summary>
        Private _Titre As TitreFacture
        Private _TitreLu As Boolean

        ''' <summary>Le titre de la facture, ou Nothing.</summary>
        Public ReadOnly Property Titre As TitreFacture
            Get
                ' The title is loaded from _CodeMuseTitre on the first read only. If the code
                ' changes afterwards, Titre keeps the old value until OublierTitre clears the
                ' cache.
                If Not _TitreLu Then
                    _Titre = If(_CodeMuseTitre.HasValue, TitreFacture.Load(_CodeMuseTitre.Value), Nothing)
                    _TitreLu = True
                End If
                Return _Titre
            End Get
        End Property

        Public ReadOnly Property NumeroTitre As Integer
            Get
                ' With no title the number reads as 0, the same default a caller gets for an unset
                ' Integer.
                Return If(Titre Is Nothing, 0, Titre.NumeroTitre)
            End Get
        End Property

        Public ReadOnly Property LibelleNumeroTitre As String
            Get
                ' The invariant culture keeps the number as plain digits whatever the thread
                ' culture is. With no title the label is an empty string, not "0".
                Return If(Titre Is Nothing, "", Titre.NumeroTitre.ToString(Globalization.CultureInfo.InvariantCulture))
            End Get
        End Property

        Public ReadOnly Property CodeAnneeTitre As String
            Get
                Return Titre?.CodeAnneeTitre
            End Get
        End Property

        Public ReadOnly Property LibelleNumeroOrdre As String
            Get
                ' The order number is formatted the same way: plain invariant digits, or an empty
                ' string when NumeroOrdre has no value.
                Return If(NumeroOrdre.HasValue, NumeroOrdre.Value.ToString(Globalization.CultureInfo.InvariantCulture), "")
            End Get
        End Property

        ''' <summary>Le numéro du tiers tel qu'il s'affiche ("67 123 456").</summary>
        Public ReadOnly Property IdentifiantTiers As String
            Get
                Return Global.Lordaren.Core.Entities.IdentifiantTiers.Formater(NumTiers)
            End Get
        End Property

        Public ReadOnly Property DenominationTiers As String
            Get
                ' The two-argument If falls back to the first recipient line stored on the facture
                ' when Tiers is Nothing or its denomination is Nothing. An empty denomination is
                ' not Nothing and is returned as is.
                Return If(Tiers?.DenominationTiers, Destinataire1)
            End Get
        End Property

        Public ReadOnly Property CommuneTiers As String
            Get
                ' The commune falls back the same way, to the commune stored on the facture.
                Return If(Tiers?.CommuneTiers, Commune)
            End Get
        End Property

        Public ReadOnly Property CodeOctagri As String
            Get
                Return Tiers?.CodeOctagri
            End Get
        End Property

        ''' <summary>Lettrage Muse de la diminution de recette de CVO : aucun sans abandon de CVO.</summary>
        Public ReadOnly Property LettrageMuseDiminutionRecetteCVO As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>Vrai pour le premier prélèvement titré du tiers chez l'organisme (l'avis SEPA d'un premier prélèvement).</summary>
        Public ReadOnly Property IsFirstSepa As Boolean
            Get
                ' The query counts titled direct-debit (P) factures of the same tiers and
                ' organisme with a smaller IdFacture. A count of zero makes this the first. For
                ' example, if IdFacture 10 is a titled P facture and this one is 15, the count is
                ' 1 and the result is False. Each read opens a connection and runs the query,
                ' because nothing is cached. A Nothing _NumTiers is sent as DBNull, and under SQL
                ' null comparison it matches no row.
                Using db = Global.Lordaren.Core.Data.NewLordarenDataWorker.NewInstance
                    Return CLng(db.ExecuteScalar(CommandType.Text,
                        "SELECT COUNT(*) FROM dbo.FAC_FACTURE WHERE CdOrganisme = @org AND NumTiers = @t AND TypeFacture = 'P' AND CdMuseTitre IS NOT NULL AND IdFacture < @id",
                        New SqlParameter("@org", CodeOrganisme), New SqlParameter("@t", If(CObj(_NumTiers), DBNull.Value)), New SqlParameter("@id", _IdFacture))) = 0
                End Using
            End Get
        End Property

        ''' <summary>Le bon qui imprime les documents de la facture avec les modèles de son organisme.</summary>
        Public ReadOnly Property ModeleBon As IBonPublipostage
            Get
                ' Each read builds a new bon, so a publipostage loaded through one read is not
                ' visible through the next. Keep the returned instance for the whole load, add and
                ' print sequence.
                Return New BonPublipostageFacture(CodeOrganisme, Annee)
            End Get
        End Property

        Public ReadOnly Property EditionAvisPrelevement As EditHistoViewFact
            Get
                ' DerniereEdition keeps the last rang-0 edition of that document type in EditViews
                ' order, which makes it the most recent.
                Return DerniereEdition(TypeDocumentEdition.AvisPrelevement)
            End Get
        End Property

        Public ReadOnly Property HasEditionAvisPrelevement As Boolean
            Get
                Return EditionAvisPrelevement IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property EditionLettreAbandonCvo As EditHistoViewFact
            Get
                Return DerniereEdition(TypeDocumentEdition.LettreAbandonCvo)
            End Get
        End Property

        Public ReadOnly Property HasEditionLettreAbandonCvo As Boolean
            Get
                Return EditionLettreAbandonCvo IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property LibelleDateEditionCopieTitre As String
            Get
                Return LibelleDate(EditionCopieTitre)
            End Get
        End Property

        Public ReadOnly Property LibelleDateEditionAvisPrelevement As String
            Get
                Return LibelleDate(EditionAvisPrelevement)
            End Get
        End Property

        Public ReadOnly Property LibelleDateEditionLettreAbandonCvo As String
            Get
                Return LibelleDate(EditionLettreAbandonCvo)
            End Get
        End Property

        ''' <summary>
        ''' An absent edition gives an empty label. Otherwise the format is two-digit day and month,
        ''' four-digit year, then 24-hour hours and minutes. The "/" and ":" in the pattern are
        ''' replaced by the current culture's date and time separators.
        ''' </summary>
        Private Shared Function LibelleDate(edition As EditHistoViewFact) As String
            Return If(edition Is Nothing, "", edition.DateHeureEdition.ToString("dd/MM/yyyy HH:mm"))
        End Function

        ''' <summary>La facture d'une cotisation d'un bordereau de transfert de dette ATM.</summary>
        Public Shared Function LoadFromTrfAtm(cotisation As BilanCvoCotisation) As Facture
            ' A Nothing cotisation yields Nothing rather than an exception.
            Return cotisation?.Facture
        End Function

        ''' <summary>Le titre sera relu à la prochaine demande.</summary>
        Protected Sub OublierTitre()
            ' Both fields must be reset together. Clearing only _Titre would leave _TitreLu set,
            ' and Titre would then return Nothing without reloading.
            _Titre = Nothing
            _TitreLu = False
        End Sub

    End Class

    ''' <summary>Un bon qui imprime par publipostage les documents de factures : copies de titre, avis de prélèvement, lettres d'abandon de CVO.</summary>
    Public Interface IBonPublipostage

        ''' <summary>Deux bons de même identifiant impriment avec les mêmes modèles.</summary>
        ReadOnly Property UniqueId As String
        ''' <summary>Le publipostage chargé par le dernier LoadPublipostage… (Nothing si l'organisme n'a pas le modèle).</summary>
        ReadOnly Property Publipostage As IBasePublipostage
        ''' <summary>
        ''' Each LoadPublipostage method replaces the publipostage held by the bon. AjouterElement
        ''' and Print act on whichever one was loaded last, so the order is load, add the factures,
        ''' print, then reset.
        ''' </summary>
        Sub LoadPublipostageDetailTitre(facture As Facture)
        Sub LoadPublipostageAvisPrelevement(facture As Facture)
        Sub LoadPublipostageLettreAbandonCvo(facture As Facture)
        Sub AjouterElement(facture As Facture)
        Sub Print(imprimante As ChoosePrinterEventArgs)
        Sub ResetPublipostage()

    End Interface

    ''' <summary>Le bon des factures d'un organisme et d'une année.</summary>
    Public Class BonPublipostageFacture
        Implements IBonPublipostage

        ''' <summary>
        ''' Organisme and year are fixed at construction. They are all that distinguishes one bon
        ''' from another, and together they form UniqueId.
        ''' </summary>
        Private ReadOnly _CodeOrganisme As String
        Private ReadOnly _Annee As GallaTor.Objets.References.Annee
        Private _Publipostage As IBasePublipostage

        Public Sub New(codeOrganisme As String, annee As GallaTor.Objets.References.Annee)
            _CodeOrganisme = codeOrganisme
            _Annee = annee
        End Sub

        Public ReadOnly Property UniqueId As String Implements IBonPublipostage.UniqueId
            Get
                ' Organisme and four-digit year are joined with "|". A Nothing year leaves just
                ' the organisme code followed by "|".
                Return _CodeOrganisme & "|" & _Annee?.Notation4Chiffres
            End Get
        End Property

        Public ReadOnly Property Publipostage As IBasePublipostage Implements IBonPublipostage.Publipostage
            Get
                Return _Publipostage
            End Get
        End Property

        Private Sub Charger(typeDocument As String)
            ' When the organisme has no model for the document type, GetModele returns Nothing and
            ' _Publipostage becomes Nothing. This discards any publipostage loaded earlier.
            ' Otherwise the model's class is instantiated for the bon's year.
            _Publipostage = FacturationModeleEdition.GetModele(_CodeOrganisme, typeDocument)?.ClassType.CreateInstance(_Annee)
        End Sub

        Public Sub LoadPublipostageDetailTitre(facture As Facture) Implements IBonPublipostage.LoadPublipostageDetailTitre
            Charger(TypeDocumentEdition.DetailTitre)
        End Sub

        Public Sub LoadPublipostageAvisPrelevement(facture As Facture) Implements IBonPublipostage.LoadPublipostageAvisPrelevement
            Charger(TypeDocumentEdition.AvisPrelevement)
        End Sub

        Public Sub LoadPublipostageLettreAbandonCvo(facture As Facture) Implements IBonPublipostage.LoadPublipostageLettreAbandonCvo
            Charger(TypeDocumentEdition.LettreAbandonCvo)
        End Sub

        Public Sub AjouterElement(facture As Facture) Implements IBonPublipostage.AjouterElement
            ' The null-conditional call makes adding, printing and resetting silent no-ops when no
            ' model was found at the last load.
            _Publipostage?.AjouterElement(facture)
        End Sub

        Public Sub Print(imprimante As ChoosePrinterEventArgs) Implements IBonPublipostage.Print
            _Publipostage?.Print(imprimante)
        End Sub

        Public Sub ResetPublipostage() Implements IBonPublipostage.ResetPublipostage
            _Publipostage?.ResetPublipostage()
        End Sub

    End Class

End Namespace
