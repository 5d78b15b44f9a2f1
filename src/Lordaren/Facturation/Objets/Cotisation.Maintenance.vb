Imports System.Runtime.CompilerServices
Imports GallaTor.Data
Imports GallaTor.Objets.Core
Imports Lordaren.Facturation.Editions
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ' La cotisation telle que les traitements de maintenance la recalculent : recensement et CVO déclarés, facture
    ' régénérée depuis les articles du type, bilan CVO, transfert de la dette de CVO à l'ATM.
    Partial Public Class Cotisation

        ''' <summary>
        ''' Backing fields for the mapped columns below. Every setter writes through SetValue rather
        ''' than assigning the field directly.
        ''' </summary>
        Private _TypeFacture As String
        Private _ModeNombreBovins As String
        Private _CodeOrganismePrestation As String
        Private _Categorie As String
        Private _AdherantNotificationElectronique As Boolean
        Private _NombreBovins As Integer
        Private _AvecCvoBovins As Boolean
        Private _AvecForfaitCvoBovins As Boolean
        Private _UbeVache As Decimal
        Private _UbeAutreBovins As Decimal
        Private _AvecForfaitCvoOC As Boolean
        Private _AvecNewForfaitCvoOC As Boolean
        Private _AvecCvoOvins As Boolean
        Private _AvecCvoCaprins As Boolean
        Private _AvecCvoOvinsCaprins As Boolean
        Private _AnneeRecensementOC As String
        Private _OvinsLaitReproducteurs As Integer
        Private _OvinsViandeReproducteurs As Integer
        Private _OvinsLaitNesAnneePassee As Integer
        Private _OvinsViandeNesAnneePassee As Integer
        Private _OvinsEngraissesAnneePassee As Integer
        Private _CaprinsLaitReproducteurs As Integer
        Private _CaprinsViandeReproducteurs As Integer
        Private _CaprinsLaitNesAnneePassee As Integer
        Private _CaprinsViandeNesAnneePassee As Integer
        Private _CaprinsEngraissesAnneePassee As Integer
        ''' <summary>
        ''' Both transfer codes are nullable. CodeComplementCotisationTrfAtm stays Nothing until
        ''' UpdateCotisationPourTransfertAtm has saved the ATM cotisation and copied its identifier
        ''' here.
        ''' </summary>
        Private _CodeTransfertDetteAtm As Integer?
        Private _CodeComplementCotisationTrfAtm As Integer?

        ''' <summary>Le type de la facture de la cotisation ("F" facture, "P" prélèvement).</summary>
        <Column("TypeFacture")>
        Public Property TypeFacture As String
            Get
                Return _TypeFacture
            End Get
            Set(value As String)
                SetValue(_TypeFacture, value)
            End Set
        End Property

        ''' <summary>Comment le nombre de bovins a été obtenu.</summary>
        <Column("ModeNombreBovins")>
        Public Property ModeNombreBovins As String
            Get
                Return _ModeNombreBovins
            End Get
            Set(value As String)
                SetValue(_ModeNombreBovins, value)
            End Set
        End Property

        <Column("CdOrganismePrestation")>
        Public Property CodeOrganismePrestation As String
            Get
                Return _CodeOrganismePrestation
            End Get
            Set(value As String)
                SetValue(_CodeOrganismePrestation, value)
            End Set
        End Property

        ''' <summary>La catégorie du tiers cotisant.</summary>
        <Column("Categorie")>
        Public Property Categorie As String
            Get
                Return _Categorie
            End Get
            Set(value As String)
                SetValue(_Categorie, value)
            End Set
        End Property

        <Column("AdherantNotifElec")>
        Public Property AdherantNotificationElectronique As Boolean
            Get
                Return _AdherantNotificationElectronique
            End Get
            Set(value As Boolean)
                SetValue(_AdherantNotificationElectronique, value)
            End Set
        End Property

        <Column("NombreBovins")>
        Public Property NombreBovins As Integer
            Get
                Return _NombreBovins
            End Get
            Set(value As Integer)
                SetValue(_NombreBovins, value)
            End Set
        End Property

        <Column("AvecCvoBovins")>
        Public Property AvecCvoBovins As Boolean
            Get
                Return _AvecCvoBovins
            End Get
            Set(value As Boolean)
                SetValue(_AvecCvoBovins, value)
            End Set
        End Property

        <Column("AvecForfaitCvoBovins")>
        Public Property AvecForfaitCvoBovins As Boolean
            Get
                Return _AvecForfaitCvoBovins
            End Get
            Set(value As Boolean)
                SetValue(_AvecForfaitCvoBovins, value)
            End Set
        End Property

        <Column("UbeVache")>
        Public Property UbeVache As Decimal
            Get
                Return _UbeVache
            End Get
            Set(value As Decimal)
                SetValue(_UbeVache, value)
            End Set
        End Property

        <Column("UbeAutreBovins")>
        Public Property UbeAutreBovins As Decimal
            Get
                Return _UbeAutreBovins
            End Get
            Set(value As Decimal)
                SetValue(_UbeAutreBovins, value)
            End Set
        End Property

        <Column("AvecForfaitCvoOC")>
        Public Property AvecForfaitCvoOC As Boolean
            Get
                Return _AvecForfaitCvoOC
            End Get
            Set(value As Boolean)
                SetValue(_AvecForfaitCvoOC, value)
            End Set
        End Property

        <Column("AvecNewForfaitCvoOC")>
        Public Property AvecNewForfaitCvoOC As Boolean
            Get
                Return _AvecNewForfaitCvoOC
            End Get
            Set(value As Boolean)
                SetValue(_AvecNewForfaitCvoOC, value)
            End Set
        End Property

        <Column("AvecCvoOvins")>
        Public Property AvecCvoOvins As Boolean
            Get
                Return _AvecCvoOvins
            End Get
            Set(value As Boolean)
                SetValue(_AvecCvoOvins, value)
            End Set
        End Property

        <Column("AvecCvoCaprins")>
        Public Property AvecCvoCaprins As Boolean
            Get
                Return _AvecCvoCaprins
            End Get
            Set(value As Boolean)
                SetValue(_AvecCvoCaprins, value)
            End Set
        End Property

        <Column("AvecCvoOvinsCaprins")>
        Public Property AvecCvoOvinsCaprins As Boolean
            Get
                Return _AvecCvoOvinsCaprins
            End Get
            Set(value As Boolean)
                SetValue(_AvecCvoOvinsCaprins, value)
            End Set
        End Property

        ''' <summary>L'année (deux chiffres) du recensement ovin et caprin.</summary>
        <Column("AnneeRecensementOC")>
        Public Property AnneeRecensementOC As String
            Get
                Return _AnneeRecensementOC
            End Get
            Set(value As String)
                SetValue(_AnneeRecensementOC, value)
            End Set
        End Property

        <Column("OvinsLaitReproducteurs")>
        Public Property OvinsLaitReproducteurs As Integer
            Get
                Return _OvinsLaitReproducteurs
            End Get
            Set(value As Integer)
                SetValue(_OvinsLaitReproducteurs, value)
            End Set
        End Property

        <Column("OvinsViandeReproducteurs")>
        Public Property OvinsViandeReproducteurs As Integer
            Get
                Return _OvinsViandeReproducteurs
            End Get
            Set(value As Integer)
                SetValue(_OvinsViandeReproducteurs, value)
            End Set
        End Property

        <Column("OvinsLaitNesAnneePassee")>
        Public Property OvinsLaitNesAnneePassee As Integer
            Get
                Return _OvinsLaitNesAnneePassee
            End Get
            Set(value As Integer)
                SetValue(_OvinsLaitNesAnneePassee, value)
            End Set
        End Property

        <Column("OvinsViandeNesAnneePassee")>
        Public Property OvinsViandeNesAnneePassee As Integer
            Get
                Return _OvinsViandeNesAnneePassee
            End Get
            Set(value As Integer)
                SetValue(_OvinsViandeNesAnneePassee, value)
            End Set
        End Property

        <Column("OvinsEngraissesAnneePassee")>
        Public Property OvinsEngraissesAnneePassee As Integer
            Get
                Return _OvinsEngraissesAnneePassee
            End Get
            Set(value As Integer)
                SetValue(_OvinsEngraissesAnneePassee, value)
            End Set
        End Property

        <Column("CaprinsLaitReproducteurs")>
        Public Property CaprinsLaitReproducteurs As Integer
            Get
                Return _CaprinsLaitReproducteurs
            End Get
            Set(value As Integer)
                SetValue(_CaprinsLaitReproducteurs, value)
            End Set
        End Property

        <Column("CaprinsViandeReproducteurs")>
        Public Property CaprinsViandeReproducteurs As Integer
            Get
                Return _CaprinsViandeReproducteurs
            End Get
            Set(value As Integer)
                SetValue(_CaprinsViandeReproducteurs, value)
            End Set
        End Property

        <Column("CaprinsLaitNesAnneePassee")>
        Public Property CaprinsLaitNesAnneePassee As Integer
            Get
                Return _CaprinsLaitNesAnneePassee
            End Get
            Set(value As Integer)
                SetValue(_CaprinsLaitNesAnneePassee, value)
            End Set
        End Property

        <Column("CaprinsViandeNesAnneePassee")>
        Public Property CaprinsViandeNesAnneePassee As Integer
            Get
                Return _CaprinsViandeNesAnneePassee
            End Get
            Set(value As Integer)
                SetValue(_CaprinsViandeNesAnneePassee, value)
            End Set
        End Property

        <Column("CaprinsEngraissesAnneePassee")>
        Public Property CaprinsEngraissesAnneePassee As Integer
            Get
                Return _CaprinsEngraissesAnneePassee
            End Get
            Set(value As Integer)
                SetValue(_CaprinsEngraissesAnneePassee, value)
            End Set
        End Property

        ''' <summary>Le transfert de dette ATM de la cotisation.</summary>
        <Column("CdTransfertDetteAtm")>
        Public Property CodeTransfertDetteAtm As Integer?
            Get
                Return _CodeTransfertDetteAtm
            End Get
            Set(value As Integer?)
                SetValue(_CodeTransfertDetteAtm, value)
            End Set
        End Property

        ''' <summary>La cotisation de l'ATM qui a reçu sa dette de CVO.</summary>
        <Column("CdComplCotisTrfAtm")>
        Public Property CodeComplementCotisationTrfAtm As Integer?
            Get
                Return _CodeComplementCotisationTrfAtm
            End Get
            Set(value As Integer?)
                SetValue(_CodeComplementCotisationTrfAtm, value)
            End Set
        End Property
        ''' <summary>
        ''' Set by LockRegenererFacture. Once true, RegenererFacture returns True at once, so
        ''' SaveToDatabase saves the row and its bilan but leaves the facture's lines as they are.
        ''' </summary>
        Private _VerrouRegenerer As Boolean
        ''' <summary>
        ''' Cache for the BilanCvo property. It is built lazily, cleared by Reload, and refreshed by
        ''' RecalculTotaux and RegenererFacture only when it has already been built.
        ''' </summary>
        Private _BilanCvo As BilanCvo

        Public Sub New()
        End Sub

        ''' <summary>Une nouvelle cotisation de ce type, pour sa campagne et son organisme.</summary>
        Public Sub New(type As TypeCotisation)
            ' The type supplies the organisme, the campaign used as CodeAnnee and the organisme
            ' prestation. The creation date is the local clock at construction.
            TypeCotisation = type
            CodeOrganisme = type.CodeOrganisme
            CodeAnnee = type.CodeCampagne
            CodeOrganismePrestation = type.CodeOrganismePrestation
            DateCreation = Date.Now
        End Sub

        Public Property TypeCotisation As TypeCotisation
            Get
                ' Each read calls TypeCotisation.Load, so code that uses the type several times
                ' keeps it in a local, as RegenererFacture does. A code of 0 reads as Nothing, and
                ' assigning Nothing stores 0.
                Return If(CodeTypeCotisation = 0, Nothing, TypeCotisation.Load(CodeTypeCotisation))
            End Get
            Set(value As TypeCotisation)
                CodeTypeCotisation = If(value Is Nothing, 0, value.IdTypeCotisation)
            End Set
        End Property

        Public ReadOnly Property Prestation As Prestation
            Get
                ' Prestation, CodeEspece and CodeSousTypeCotisation all go through the loaded type
                ' and give Nothing when CodeTypeCotisation is 0.
                Return TypeCotisation?.Prestation
            End Get
        End Property

        Public ReadOnly Property CodeEspece As String
            Get
                Return TypeCotisation?.CodeEspece
            End Get
        End Property

        Public ReadOnly Property CodeSousTypeCotisation As String
            Get
                Return TypeCotisation?.SousTypeCotisation
            End Get
        End Property

        ''' <summary>Les éditions de la cotisation : celles de sa facture.</summary>
        Public ReadOnly Property Editions As EditHistoViewFactCollection
            Get
                Return Facture?.EditViews
            End Get
        End Property

        ''' <summary>Le bilan CVO de la cotisation, calculé depuis les lignes CVO de sa facture.</summary>
        Public ReadOnly Property BilanCvo As BilanCvo
            Get
                ' An unsaved cotisation (identifier 0) gets no bilan and the property returns
                ' Nothing. The bilan is computed from the facture's CVO lines only when a facture
                ' exists; otherwise it is returned as loaded.
                If _BilanCvo Is Nothing AndAlso IdComplementCotisation <> 0 Then
                    _BilanCvo = Global.Lordaren.Facturation.Objets.BilanCvo.Charger(Me, "CdComplCotisation", IdComplementCotisation)
                    If Facture IsNot Nothing Then _BilanCvo.Calculer(Facture.LignesCvo)
                End If
                Return _BilanCvo
            End Get
        End Property

        ''' <summary>Les enregistrements suivants de la cotisation ne régénèrent plus sa facture.</summary>
        Public Sub LockRegenererFacture()
            _VerrouRegenerer = True
        End Sub

        ''' <summary>Recalcule la facture de la cotisation et son bilan CVO.</summary>
        Public Sub RecalculTotaux()
            Dim f = Facture
            ' Without a facture there is nothing to total, and the bilan is left as it was.
            If f Is Nothing Then Return
            f.RecalculTotaux()
            ' Only an already loaded bilan is recomputed. A bilan not yet read is computed on its
            ' first access instead.
            If _BilanCvo IsNot Nothing Then _BilanCvo.Calculer(f.LignesCvo)
        End Sub

        ''' <summary>La quantité d'un article du type pour cette cotisation (0 : l'article n'est pas facturé).</summary>
        Private Function Quantite(a As TypeCotisationArticle) As Decimal
            ' An optional article that is not active by default bills nothing, whatever its
            ' ModeDecompte.
            If a.Facultatif AndAlso Not a.FacultatifActiveDefaut Then Return 0D
            ' Head counts are sums of the five census fields per species. For example, 10 dairy
            ' and 5 meat breeding ewes, 3 and 2 born last year and 0 fattened give 20 sheep.
            Dim ovins = OvinsLaitReproducteurs + OvinsViandeReproducteurs + OvinsLaitNesAnneePassee + OvinsViandeNesAnneePassee + OvinsEngraissesAnneePassee
            Dim caprins = CaprinsLaitReproducteurs + CaprinsViandeReproducteurs + CaprinsLaitNesAnneePassee + CaprinsViandeNesAnneePassee + CaprinsEngraissesAnneePassee
            Select Case a.ModeDecompte
                ' Each mode maps to a field or flag. The forfait modes give 1 or 0, and a flag
                ' that is off gives 0, which drops the article. For example, CVO_B with UbeVache
                ' 12.5 and UbeAutreBovins 3.5 gives 16, and CVO_OC with 20 sheep and 4 goats gives
                ' 24.
                Case "NBBOV" : Return NombreBovins
                Case "CVO_B" : Return If(AvecCvoBovins, UbeVache + UbeAutreBovins, 0D)
                Case "CVO_BF" : Return If(AvecForfaitCvoBovins, 1D, 0D)
                Case "CVO_O" : Return If(AvecCvoOvins, ovins, 0D)
                Case "CVO_C" : Return If(AvecCvoCaprins, caprins, 0D)
                Case "CVO_OC" : Return If(AvecCvoOvinsCaprins, ovins + caprins, 0D)
                Case "CVO_ZF" : Return If(AvecForfaitCvoOC OrElse AvecNewForfaitCvoOC, 1D, 0D)
                ' Any mode not listed here bills the article's fixed quantity.
                Case Else : Return a.QuantiteFixe
            End Select
        End Function

        ''' <summary>
        ''' Refait la facture de la cotisation (la crée au besoin) : une ligne par article du type dont la quantité
        ''' n'est pas nulle, au tarif de l'article ; les autres lignes sont supprimées. Enregistre la facture (rien à faire sans type ni sans articles du type).
        ''' </summary>
        Public Function RegenererFacture() As Boolean
            ' Returns True rather than False when locked or not yet saved, so SaveToDatabase
            ' carries on. A new cotisation needs its identifier before a facture can point to it.
            If _VerrouRegenerer OrElse IdComplementCotisation = 0 Then Return True
            Dim type = TypeCotisation
            ' With no type or an empty article list, any existing facture is left untouched, not
            ' emptied.
            If type Is Nothing OrElse type.Articles.Count = 0 Then Return True
            Dim f = Facture
            If f Is Nothing Then
                ' A missing facture is created and tied to the cotisation by its identifier,
                ' stamped with the current time and the login from the runtime settings.
                f = New Facture With {.CodeComplementCotisation = IdComplementCotisation, .DateCreation = Date.Now,
                                      .UserCreation = Global.Lordaren.Apps.GestIpg.GestIpgRuntimeSettings.LoginUtilisateur()}
            End If
            ' The header is copied from the cotisation on every regeneration, overwriting whatever
            ' the facture held. An empty TypeFacture becomes "F", and the tiers type is always
            ' Personne.
            f.CodeOrganisme = CodeOrganisme
            f.CodeAnnee = CodeAnnee
            f.CodePrestation = type.CodePrestation
            f.TypeFacture = If(String.IsNullOrEmpty(TypeFacture), "F", TypeFacture)
            f.CodeTypeTiers = CInt(Global.Lordaren.Core.Entities.TypeTiersEnum.Personne)
            f.NumTiers = NumeroTiers
            f.SecteurCL = SecteurCL
            f.DateValeur = DateValeur
            ' This snapshot of the active lines is taken before any new line is added. The later
            ' Except therefore only considers lines that existed beforehand.
            Dim existantes = f.Articles.ActiveItems
            Dim gardees As New List(Of Article)
            Dim rang = 0
            For Each ta In type.Articles
                Dim q = Quantite(ta)
                Dim tarif = ta.TarifArticle
                ' A zero quantity or an article without a tarif produces no line. Any existing
                ' line for that tarif is left out of gardees and so gets deleted below.
                If q = 0 OrElse tarif Is Nothing Then Continue For
                ' The rank counts only billed lines, so ranks run 1..n without gaps. For example,
                ' with article A at quantity 0 followed by B and C, B gets rank 1 and C gets rank
                ' 2.
                rang += 1
                ' An existing line with the same tarif is reused, but only once. Two type articles
                ' sharing a tarif therefore end up on two distinct lines rather than overwriting
                ' one.
                Dim art = existantes.FirstOrDefault(Function(x) x.CodeTarifArticle = ta.CodeTarifArticle AndAlso Not gardees.Contains(x))
                If art Is Nothing Then
                    art = New Article
                    f.Articles.Add(art)
                End If
                gardees.Add(art)
                art.Rang = rang
                art.CodeTarifArticle = ta.CodeTarifArticle
                art.TarifArticleLibelle = tarif.Libelle
                art.NombreElement = q
                art.MontantUnitBrutHT = tarif.MontantUnitHT
                art.TarifArticleTauxTva = tarif.TauxTva
                ' The net is computed from the quantity and MontantUnitTotalHT, not from the gross
                ' unit amount set just above. For example, 3 × 12.345 = 37.035 gives 37.04 HT; at
                ' a rate of 0.2, 7.408 gives 7.41 TVA, for 44.45 TTC.
                Dim net = Montants.Calculer(q, art.MontantUnitTotalHT, tarif.TauxTva)
                art.NetHT = net.HT
                art.NetTva = net.Tva
                art.NetTTC = net.TTC
            Next
            ' ToList fixes the set of lines to drop before any Delete runs, since deleting may
            ' change the active items being enumerated.
            For Each art In existantes.Except(gardees).ToList
                art.Delete()
            Next
            ' Totals are recomputed once every kept line is set and the others are marked deleted.
            f.RecalculTotaux()
            ' A failed save returns False, which makes SaveToDatabase fail as well.
            If Not f.SaveToDatabase() Then Return False
            ' OublierLie takes the same key as the Lie call in Facture. This is done after the
            ' save so that later reads of Facture follow the saved facture.
            OublierLie("Facture", IdComplementCotisation)
            ' As in RecalculTotaux, only a bilan already loaded is refreshed.
            If _BilanCvo IsNot Nothing Then _BilanCvo.Calculer(f.LignesCvo)
            Return True
        End Function

        ''' <summary>Met le type de la facture (facture / prélèvement) en accord avec le mandat du tiers.</summary>
        Public Function DeterminerPrelevementAuto() As Boolean
            Dim f = Facture
            ' Returns False when there is no facture or when the facture's own check returns
            ' False. In that case TypeFacture is not changed.
            If f Is Nothing OrElse Not f.DeterminerPrelevementAuto() Then Return False
            ' The result is copied back because RegenererFacture rewrites the facture's type from
            ' TypeFacture on every save.
            TypeFacture = f.TypeFacture
            Return True
        End Function

        ''' <summary>Enregistre la cotisation, régénère sa facture (sauf verrou) et enregistre son bilan CVO ; une cotisation supprimée emporte sa facture.</summary>
        Public Overrides Function SaveToDatabase() As Boolean
            ' Deletion, facture regeneration and the bilan save all run inside the single lambda
            ' passed to Transaction.Executer.
            Return Transaction.Executer(
                Function()
                    ' For a deleted cotisation, its facture is deleted and saved before the row
                    ' itself. A failed facture save stops there. If Delete returns False, the
                    ' cotisation row is still saved.
                    If DataState = DataState.Deleted Then
                        Dim f = Facture
                        If f IsNot Nothing AndAlso f.Delete() AndAlso Not f.SaveToDatabase() Then Return False
                        Return MyBase.SaveToDatabase()
                    End If
                    ' The row is saved first because RegenererFacture does nothing while
                    ' IdComplementCotisation is 0.
                    If Not MyBase.SaveToDatabase() Then Return False
                    If Not RegenererFacture() Then Return False
                    Return Global.Lordaren.Facturation.Objets.BilanCvo.Enregistrer(_BilanCvo)
                End Function)
        End Function

        ''' <summary>Relit la cotisation ; vrai si elle existe encore.</summary>
        Public Overrides Function Reload() As Boolean
            ' Drops the cached bilan and the facture link so both are read again after the reload.
            _BilanCvo = Nothing
            OublierLie("Facture", IdComplementCotisation)
            Return MyBase.Reload()
        End Function

        ''' <summary>Reporte sur une autre cotisation (celle de l'ATM) le recensement et la CVO de celle-ci.</summary>
        Private Sub CopierCvo(autre As Cotisation)
            ' Copies the tiers, value date, facture type and every CVO flag and census count.
            ' NombreBovins and ModeNombreBovins are not copied, so an NBBOV article on the ATM
            ' type counts what the ATM cotisation already holds (0 for a new one).
            autre.NumeroTiers = NumeroTiers
            autre.DateValeur = DateValeur
            autre.TypeFacture = TypeFacture
            autre.AvecCvoBovins = AvecCvoBovins
            autre.AvecForfaitCvoBovins = AvecForfaitCvoBovins
            autre.UbeVache = UbeVache
            autre.UbeAutreBovins = UbeAutreBovins
            autre.AvecForfaitCvoOC = AvecForfaitCvoOC
            autre.AvecNewForfaitCvoOC = AvecNewForfaitCvoOC
            autre.AvecCvoOvins = AvecCvoOvins
            autre.AvecCvoCaprins = AvecCvoCaprins
            autre.AvecCvoOvinsCaprins = AvecCvoOvinsCaprins
            autre.AnneeRecensementOC = AnneeRecensementOC
            autre.OvinsLaitReproducteurs = OvinsLaitReproducteurs
            autre.OvinsViandeReproducteurs = OvinsViandeReproducteurs
            autre.OvinsLaitNesAnneePassee = OvinsLaitNesAnneePassee
            autre.OvinsViandeNesAnneePassee = OvinsViandeNesAnneePassee
            autre.OvinsEngraissesAnneePassee = OvinsEngraissesAnneePassee
            autre.CaprinsLaitReproducteurs = CaprinsLaitReproducteurs
            autre.CaprinsViandeReproducteurs = CaprinsViandeReproducteurs
            autre.CaprinsLaitNesAnneePassee = CaprinsLaitNesAnneePassee
            autre.CaprinsViandeNesAnneePassee = CaprinsViandeNesAnneePassee
            autre.CaprinsEngraissesAnneePassee = CaprinsEngraissesAnneePassee
        End Sub

        ''' <summary>Crée la cotisation de l'ATM (type ATMRU de même campagne et espèce) qui reçoit la dette de CVO de celle-ci, et l'y rattache.</summary>
        Public Function CreateCotisationPourTransfertAtm() As Boolean
            Dim t = TypeCotisation
            ' The ATM type is looked up by campaign, species, departement selection and sous-type
            ' of this cotisation's type, with type code ATMRU. Without a type or a match, the
            ' method returns False and nothing is saved.
            Dim typeAtm = If(t Is Nothing, Nothing, TypeCotisation.Load(t.Campagne, t.CodeEspece, "ATMRU", t.DepartementSelection, t.SousTypeCotisation))
            If typeAtm Is Nothing Then Return False
            Dim atm As New Cotisation(typeAtm)
            Return UpdateCotisationPourTransfertAtm(atm)
        End Function

        ''' <summary>Reporte la CVO de celle-ci sur la cotisation de l'ATM donnée, et l'y rattache.</summary>
        Public Function UpdateCotisationPourTransfertAtm(atm As Cotisation) As Boolean
            ' The ATM cotisation is saved first, which also regenerates its facture from the
            ' copied counts. Only then does it have an identifier that can be stored here.
            CopierCvo(atm)
            atm.CodeTransfertDetteAtm = CodeTransfertDetteAtm
            If Not atm.SaveToDatabase() Then Return False
            CodeComplementCotisationTrfAtm = atm.IdComplementCotisation
            ' Saving this cotisation records the link and also regenerates its own facture.
            Return SaveToDatabase()
        End Function

    End Class

    Partial Public Class CotisationCollection

        Public Shared Function NewInstance() As CotisationCollection
            Return New CotisationCollection
        End Function

        Public Shared Function NewInstance(items As IEnumerable(Of Cotisation)) As CotisationCollection
            Dim c As New CotisationCollection
            c.Fill(True, items)
            Return c
        End Function

        ''' <summary>Les cotisations d'un organisme pour une année.</summary>
        Public Shared Function Load(org As Organisme, annee As GallaTor.Objets.References.Annee, updatable As Boolean, handler As DataWorkerEventHandler) As CotisationCollection
            ' Rows are filtered on the organisme identifier and the two-digit year, ordered by
            ' identifier. The DataWorker is disposed when the Using block ends.
            Dim c As New CotisationCollection
            Using db As New DataWorker
                c.Fill(db.GetDataTable(handler, CommandType.Text, "SELECT * FROM dbo.FAC_COMPL_COTISATION WHERE CdOrganisme = @org AND Annee = @an ORDER BY IdComplCotisation",
                                       New SqlParameter("@org", org.IdOrganisme), New SqlParameter("@an", annee.Notation2Chiffres)))
            End Using
            Return c
        End Function

        ''' <summary>Les cotisations d'un type.</summary>
        Public Shared Function Load(type As TypeCotisation, updatable As Boolean) As CotisationCollection
            Dim c As New CotisationCollection
            ' The clause passed to FillWhere carries the ORDER BY along with the filter.
            c.FillWhere("CdTypeCotisation = @t ORDER BY IdComplCotisation", New SqlParameter("@t", type.IdTypeCotisation))
            Return c
        End Function

    End Class

    ''' <summary>Le numéro d'un tiers écrit en chiffres.</summary>
    Public Module NumeroTiersTexte

        ''' <summary>Le numéro lui-même (la cotisation garde le numéro de son tiers en texte).</summary>
        <Extension>
        Public Function Numero(numeroTiers As String) As String
            ' Returns the text unchanged, with no padding or formatting. FormattedNumeroTiers is
            ' the member that formats the number.
            Return numeroTiers
        End Function

    End Module

End Namespace
