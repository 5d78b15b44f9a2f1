Imports GallaTor.Data
Imports GallaTor.Extensions
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports Lordaren.Core.Data
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>
    ''' Un bordereau d'encaissement : les paiements d'un même mode (TypeBordereau) des cotisations d'un type, qu'un
    ''' organisme remet ensemble à la comptabilité (FAC_PAIEMENT.CdBordereau), numéroté dans l'exercice comptable.
    ''' Validé, il est transmis à la comptabilité Muse (fichier des factures), qui donne un titre à chaque facture ;
    ''' une fois les titres connus, ses encaissements sont exportés et il est archivé (encaissé en comptabilité).
    ''' </summary>
    <Table("dbo.FAC_BORDEREAU", "IdBordereau")>
    Partial Public Class Bordereau
        Inherits EntiteOrganisme

        Private _IdBordereau As Integer
        Private _CodeAnnee As String
        Private _NumeroOrdre As Integer
        Private _CodeTypeCotisation As Integer?
        Private _TypeBordereau As String
        Private _ModeTri As String
        Private _DateEmission As DateOnly
        Private _DateValidation As Date
        Private _NombrePaiements As Integer
        Private _MontantTotal As Decimal
        Private _NombreTitresRenseignes As Integer
        Private _DateEnvoiFichierCompta As Date
        Private _UserEnvoiFichierCompta As String
        Private _DateEncaissementCompta As Date
        Private _UserEncaissementCompta As String
        ''' <summary>
        ''' Lazily filled cache of Factures; it is reset whenever the set of paiements may have
        ''' changed (relire, save, reload, fill, copy).
        ''' </summary>
        Private _Factures As FactureCollection
        ''' <summary>
        ''' Cache of Paiements. ChargerPaiements replaces it with a fresh selection, and
        ''' EnregistrerPaiements saves whatever it holds.
        ''' </summary>
        Private _Paiements As PaiementCollection

        <Column("IdBordereau")>
        Public Property IdBordereau As Integer
            Get
                Return _IdBordereau
            End Get
            Set(value As Integer)
                SetValue(_IdBordereau, value)
            End Set
        End Property

        ''' <summary>L'exercice comptable sur deux chiffres ("24").</summary>
        <Column("AnneeCompta")>
        Public Property CodeAnnee As String
            Get
                Return _CodeAnnee
            End Get
            Set(value As String)
                SetValue(_CodeAnnee, value)
            End Set
        End Property

        ''' <summary>Le numéro du bordereau dans l'exercice de l'organisme, donné au premier enregistrement.</summary>
        <Column("NumeroOrdre")>
        Public Property NumeroOrdre As Integer
            Get
                Return _NumeroOrdre
            End Get
            Set(value As Integer)
                SetValue(_NumeroOrdre, value)
            End Set
        End Property

        <Column("CdTypeCotisation")>
        Public Property CodeTypeCotisation As Integer?
            Get
                Return _CodeTypeCotisation
            End Get
            Set(value As Integer?)
                SetValue(_CodeTypeCotisation, value)
            End Set
        End Property

        ''' <summary>Le mode de paiement des paiements du bordereau (FATYPA : "C" chèque, "V" virement…).</summary>
        <Column("TypeBordereau")>
        Public Property TypeBordereau As String
            Get
                Return _TypeBordereau
            End Get
            Set(value As String)
                SetValue(_TypeBordereau, value)
            End Set
        End Property

        ''' <summary>L'ordre des paiements dans le bordereau (FAMTBO).</summary>
        <Column("ModeTri")>
        Public Property ModeTri As String
            Get
                Return _ModeTri
            End Get
            Set(value As String)
                SetValue(_ModeTri, value)
            End Set
        End Property

        <Column("DtEmission")>
        Public Property DateEmission As DateOnly
            Get
                Return _DateEmission
            End Get
            Set(value As DateOnly)
                SetValue(_DateEmission, value)
            End Set
        End Property

        <Column("DtValidation")>
        Public Property DateValidation As Date
            Get
                Return _DateValidation
            End Get
            Set(value As Date)
                SetValue(_DateValidation, value)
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

        <Column("Total")>
        Public Property MontantTotal As Decimal
            Get
                Return _MontantTotal
            End Get
            Set(value As Decimal)
                SetValue(_MontantTotal, value)
            End Set
        End Property

        ''' <summary>Le nombre des factures du bordereau qui ont reçu leur titre.</summary>
        <Column("NbTitres")>
        Public Property NombreTitresRenseignes As Integer
            Get
                Return _NombreTitresRenseignes
            End Get
            Set(value As Integer)
                SetValue(_NombreTitresRenseignes, value)
            End Set
        End Property

        ''' <summary>Le jour où le fichier des factures a été transmis à la comptabilité.</summary>
        <Column("DtEnvoiFichierCompta")>
        Public Property DateEnvoiFichierCompta As Date
            Get
                Return _DateEnvoiFichierCompta
            End Get
            Set(value As Date)
                SetValue(_DateEnvoiFichierCompta, value)
            End Set
        End Property

        <Column("UserEnvoiFichierCompta")>
        Public Property UserEnvoiFichierCompta As String
            Get
                Return _UserEnvoiFichierCompta
            End Get
            Set(value As String)
                SetValue(_UserEnvoiFichierCompta, value)
            End Set
        End Property

        ''' <summary>Le moment où le bordereau a été archivé (encaissé en comptabilité).</summary>
        <Column("DtEncaissementCompta")>
        Public Property DateEncaissementCompta As Date
            Get
                Return _DateEncaissementCompta
            End Get
            Set(value As Date)
                SetValue(_DateEncaissementCompta, value)
            End Set
        End Property

        <Column("UserEncaissementCompta")>
        Public Property UserEncaissementCompta As String
            Get
                Return _UserEncaissementCompta
            End Get
            Set(value As String)
                SetValue(_UserEncaissementCompta, value)
            End Set
        End Property

        Public Property AnneeComptable As Annee
            Get
                ' An empty or missing code gives Nothing instead of an Annee built from an empty
                ' string.
                Return If(String.IsNullOrEmpty(_CodeAnnee), Nothing, New Annee(_CodeAnnee))
            End Get
            Set(value As Annee)
                CodeAnnee = value?.Notation2Chiffres
            End Set
        End Property

        Public Property TypeCotisation As TypeCotisation
            Get
                If Not _CodeTypeCotisation.HasValue Then Return Nothing
                ' Looked up by the stored code; the HasValidation check above keeps .Value from
                ' throwing on an empty code.
                Return Lie("TypeCotisation", _CodeTypeCotisation, Function() Objets.TypeCotisation.Load(_CodeTypeCotisation.Value))
            End Get
            Set(value As TypeCotisation)
                ' CType to Integer? is required: without it, If(…, Nothing, id) would infer
                ' Integer, and a Nothing type would store 0 instead of clearing the code.
                CodeTypeCotisation = If(value Is Nothing, CType(Nothing, Integer?), value.IdTypeCotisation)
            End Set
        End Property

        ''' <summary>La campagne des cotisations du bordereau : celle de son type de cotisation.</summary>
        Public ReadOnly Property AnneeCampagne As Annee
            Get
                Dim tc = TypeCotisation
                ' Nothing when there is no type de cotisation or its campaign code is empty;
                ' otherwise, for example, "24" gives the Annee for that code.
                Return If(tc Is Nothing OrElse String.IsNullOrEmpty(tc.CodeCampagne), Nothing, New Annee(tc.CodeCampagne))
            End Get
        End Property

        Public ReadOnly Property CodeEspece As String
            Get
                Return TypeCotisation?.CodeEspece
            End Get
        End Property

        Public ReadOnly Property HasValidation As Boolean
            Get
                ' Comparing a Date with Nothing compares it with Date.MinValue, which is what
                ' OterValidationBordereau stores when it clears the date.
                Return _DateValidation <> Nothing
            End Get
        End Property

        Public ReadOnly Property HasTitres As Boolean
            Get
                ' Relies on the stored count, which CalculerTotaux refreshes; it is not counted
                ' from the factures on each read.
                Return _NombreTitresRenseignes > 0
            End Get
        End Property

        Public ReadOnly Property HasEnvoiFichierCompta As Boolean
            Get
                Return _DateEnvoiFichierCompta <> Nothing
            End Get
        End Property

        Public ReadOnly Property HasEncaissementCompta As Boolean
            Get
                Return _DateEncaissementCompta <> Nothing
            End Get
        End Property

        ''' <summary>Le bordereau se transmet à la comptabilité quand celle de l'organisme est Muse le jour de son émission.</summary>
        Public ReadOnly Property MustTransFichierCompta As Boolean
            Get
                Dim compta = Organisme?.Comptabilite
                ' The options are taken as they stand on the emission date, so a later change of
                ' the organisme's comptabilité does not affect bordereaux already issued.
                Return compta IsNot Nothing AndAlso compta.GetOptions(_DateEmission).EstComptabiliteMuse
            End Get
        End Property

        Public ReadOnly Property IconeEncaissementCompta As Icon
            Get
                Return If(HasEncaissementCompta, SystemIcons.Information, Nothing)
            End Get
        End Property

        Public ReadOnly Property LibelleNumeroOrdre As String
            Get
                ' Padded to four digits with the invariant culture: 7 gives "0007"; 12345 keeps
                ' all five digits.
                Return _NumeroOrdre.ToString("0000", Globalization.CultureInfo.InvariantCulture)
            End Get
        End Property

        Public ReadOnly Property LibelleNumeroBordereauComplet As String
            Get
                ' For example, organisme code C, year "24" and order 7 give "C-24-0007".
                Return "{0}-{1}-{2}".ToFormatInvariant(CodeOrganisme, _CodeAnnee, LibelleNumeroOrdre)
            End Get
        End Property

        Public ReadOnly Property LibelleTypeBordereau As String
            Get
                Return References.Libelle("FATYPA", _TypeBordereau)
            End Get
        End Property

        Public ReadOnly Property LibelleTypeCotisation As String
            Get
                Return TypeCotisation?.Libelle
            End Get
        End Property

        Public ReadOnly Property LibelleEspece As String
            Get
                Return References.Libelle(DictionarySpecialized.CotisationEspeceDictionary.TYPE_REF, CodeEspece)
            End Get
        End Property

        Public ReadOnly Property LibelleAnneeCampagne As String
            Get
                Return AnneeCampagne?.Notation4Chiffres
            End Get
        End Property

        Public ReadOnly Property LibelleAnneeComptable As String
            Get
                Return AnneeComptable?.Notation4Chiffres
            End Get
        End Property

        ''' <summary>Les factures dont un paiement est dans le bordereau.</summary>
        Public ReadOnly Property Factures As FactureCollection
            Get
                If _Factures Is Nothing Then
                    _Factures = New FactureCollection
                    ' Goes through FAC_PAIEMENT, so a facture with several paiements in the
                    ' bordereau appears once; on an unsaved bordereau the query runs with id 0.
                    _Factures.FillWhere("IdFacture IN (SELECT CdFacture FROM dbo.FAC_PAIEMENT WHERE CdBordereau = @id) ORDER BY IdFacture", New SqlParameter("@id", _IdBordereau))
                End If
                Return _Factures
            End Get
        End Property

        ''' <summary>Les paiements du bordereau ; ceux qu'on y ajoute y entrent à l'enregistrement.</summary>
        Public ReadOnly Property Paiements As PaiementCollection
            Get
                If _Paiements Is Nothing Then
                    _Paiements = New PaiementCollection
                    ' A new bordereau (id 0) gets an empty collection that the caller fills; its
                    ' paiements are linked to it only when EnregistrerPaiements runs.
                    If _IdBordereau > 0 Then _Paiements.FillWhere("CdBordereau = @id ORDER BY IdPaiement", New SqlParameter("@id", _IdBordereau))
                End If
                Return _Paiements
            End Get
        End Property

        Public ReadOnly Property ImputationsComptables As BilanImputationComptaDictionary
            Get
                Return Factures.ImputationsComptables
            End Get
        End Property

        Public ReadOnly Property Tarifications As TarifArticleForStatsDictionary
            Get
                Return Factures.Tarifications
            End Get
        End Property

#Region "Règles"

        ''' <summary>
        ''' Met dans le bordereau les paiements libres (dans aucun bordereau) de son mode de paiement, des factures non
        ''' annulées de l'organisme de son type de cotisation, dans l'ordre de son mode de tri ; nombreMax au plus
        ''' (-1 : tous). Faux quand il n'y en a aucun.
        ''' </summary>
        Public Function ChargerPaiements(nombreMax As Integer) As Boolean
            ' The previous selection is dropped first, so an early False return leaves Paiements
            ' empty rather than stale.
            _Paiements = New PaiementCollection
            If Not _CodeTypeCotisation.HasValue OrElse String.IsNullOrEmpty(_TypeBordereau) Then Return False
            Dim ordre As String
            ' Only fixed column names are chosen here, so ordre is safe to concatenate. Any other
            ' ModeTri gives NULL, and the paiements are then sorted by date, then id.
            Select Case _ModeTri
                Case "T" : ordre = "f.NumTiers"
                Case "N" : ordre = "f.Destinataire1"
                Case "O" : ordre = "f.OctagriCleRdo"
                Case Else : ordre = "NULL"
            End Select
            ' The inner query chooses which paiements to take: free ones (null or 0 CdBordereau),
            ' of this mode, of non-annulled factures of the organisme and type. The outer ORDER BY
            ' only sorts the chosen set by IdPaiement.
            Dim sql = "IdPaiement IN (SELECT p.IdPaiement FROM dbo.FAC_PAIEMENT p " &
                      "INNER JOIN dbo.FAC_FACTURE f ON f.IdFacture = p.CdFacture " &
                      "INNER JOIN dbo.FAC_COMPL_COTISATION c ON c.IdComplCotisation = f.CdComplCotisation " &
                      "WHERE COALESCE(p.CdBordereau, 0) = 0 AND p.CdTypePaiement = @type AND f.CdOrganisme = @org AND f.Annule = 0 " &
                      "AND c.CdTypeCotisation = @tc ORDER BY " & ordre & ", p.DtPaiement, p.IdPaiement" &
                      If(nombreMax > 0, " LIMIT " & nombreMax.ToString(Globalization.CultureInfo.InvariantCulture), "") & ") ORDER BY IdPaiement"
            ' The values are passed as parameters. The cap is added only when nombreMax > 0, so 0
            ' also means all; it is formatted with the invariant culture.
            _Paiements.FillWhere(sql, New SqlParameter("@type", _TypeBordereau), New SqlParameter("@org", CodeOrganisme), New SqlParameter("@tc", _CodeTypeCotisation.Value))
            Return _Paiements.Count > 0
        End Function

        ''' <summary>Recompte les paiements, leur total et les titres reçus ; relire : relit d'abord les factures.</summary>
        Public Sub CalculerTotaux(Optional relire As Boolean = False)
            If relire Then _Factures = Nothing
            Using db = NewLordarenDataWorker.NewInstance
                ' One query gives all three figures. COALESCE turns the sum over no rows into 0,
                ' and COUNT DISTINCT counts each titled facture once: 3 paiements on 2 factures,
                ' one of them titled, give n=3, titres=1.
                Dim r = db.GetDataRow(CommandType.Text,
                    "SELECT COUNT(*) AS n, COALESCE(SUM(p.MontantPaye), 0) AS t, COUNT(DISTINCT CASE WHEN f.CdMuseTitre IS NOT NULL THEN f.IdFacture END) AS titres " &
                    "FROM dbo.FAC_PAIEMENT p INNER JOIN dbo.FAC_FACTURE f ON f.IdFacture = p.CdFacture WHERE p.CdBordereau = @id",
                    New SqlParameter("@id", _IdBordereau))
                ' The totals are set through the properties and nothing is saved here; the caller
                ' saves if the new figures must be kept.
                NombrePaiements = CInt(r("n"))
                MontantTotal = CDec(r("t"))
                NombreTitresRenseignes = CInt(r("titres"))
            End Using
        End Sub

        ''' <summary>Valide et enregistre le bordereau (refusé s'il l'est déjà ou s'il est vide).</summary>
        Public Function ValiderBordereau() As Boolean
            ' The check uses the stored NombrePaiements, so after paiements are added,
            ' CalculerTotaux must run before this or the bordereau is refused as empty.
            If HasValidation OrElse _NombrePaiements = 0 Then Return False
            DateValidation = Date.Today
            Return SaveToDatabase()
        End Function

        ''' <summary>Ôte la validation et l'enregistre ; refusé quand une facture a déjà son titre.</summary>
        Public Function OterValidationBordereau() As Boolean
            If Not HasValidation OrElse HasTitres Then Return False
            ' Assigning Nothing stores Date.MinValue, which HasValidation reads as not validated.
            DateValidation = Nothing
            ' The transmission date and user are cleared together with the validation, so
            ' HasEnvoiFichierCompta becomes False again for this bordereau.
            DateEnvoiFichierCompta = Nothing
            UserEnvoiFichierCompta = Nothing
            Return SaveToDatabase()
        End Function

        Protected Overrides Sub ValidateRules(errors As List(Of String))
            MyBase.ValidateRules(errors)
            ' Errors are collected, not thrown, so both messages can appear for the same
            ' bordereau.
            If String.IsNullOrEmpty(_CodeAnnee) Then errors.Add("L'exercice comptable du bordereau est obligatoire.")
            If String.IsNullOrEmpty(_TypeBordereau) Then errors.Add("Le mode de paiement du bordereau est obligatoire.")
        End Sub

        ''' <summary>Un bordereau validé ne se supprime pas.</summary>
        Protected Overrides Function CanBeDeleted() As Boolean
            Return Not HasValidation
        End Function

#End Region

#Region "Persistance"

        ''' <summary>
        ''' Enregistre le bordereau, numéroté à la suite de ceux de l'exercice au premier enregistrement, et y fait
        ''' entrer les paiements qu'on y a mis ; supprimé, ses paiements en sortent d'abord. En une transaction.
        ''' </summary>
        Public Overrides Function SaveToDatabase() As Boolean
            ' Dropping both caches on delete means EnregistrerPaiements finds no collection and
            ' returns True without assigning any paiement, and any later read queries again.
            If DataState = DataState.Deleted Then
                _Paiements = Nothing
                _Factures = Nothing
            End If
            ' The UPDATE passed here frees the paiements (bordereau and validation date cleared),
            ' and the follow-up lambda is evaluated by the helper, so it reads _IdBordereau only
            ' when it runs.
            Return EnregistrerNumeroteDansAnnee("dbo.FAC_BORDEREAU", "NumeroOrdre", "AnneeCompta", _CodeAnnee, _NumeroOrdre, Sub(n) NumeroOrdre = n, _IdBordereau,
                                                "UPDATE dbo.FAC_PAIEMENT SET CdBordereau = NULL, DtValidation = NULL WHERE CdBordereau = @id",
                                                Function() EnregistrerPaiements() AndAlso EnregistrerBilanCvo())
        End Function

        ''' <summary>Fait entrer dans le bordereau enregistré les paiements qu'on y a mis.</summary>
        Private Function EnregistrerPaiements() As Boolean
            If _Paiements Is Nothing Then Return True
            ' GetValueOrDefault turns a null bordereau into 0, so every paiement not yet pointing
            ' at this id is taken and those already in it are left as they are.
            For Each p In _Paiements.Where(Function(x) x.CodeBordereau.GetValueOrDefault <> _IdBordereau)
                p.CodeBordereau = _IdBordereau
                ' A paiement that already has a validation date keeps it; only the others get
                ' today's date.
                If Not p.HasValidation Then p.DateValidation = Date.Today
            Next
            ' The set of factures changes with the paiements, so the cache is cleared and the next
            ' read queries again.
            _Factures = Nothing
            Return _Paiements.SaveToDatabase()
        End Function

        Public Overrides Function Reload() As Boolean
            ' The caches are cleared even when the base reload fails, and the base result is
            ' returned as it is.
            Dim ok = MyBase.Reload()
            _Factures = Nothing
            _Paiements = Nothing
            Return ok
        End Function

        Public Overrides Sub Fill(row As DataRow)
            ' Every refill from a row can point the object at another bordereau, so collections
            ' loaded for the previous id must not survive it.
            MyBase.Fill(row)
            _Factures = Nothing
            _Paiements = Nothing
        End Sub

        Public Shadows Function Copy() As Bordereau
            ' The copy starts with no loaded collections and queries its own factures and
            ' paiements on first access.
            Dim c = DirectCast(MyBase.Copy(), Bordereau)
            c._Factures = Nothing
            c._Paiements = Nothing
            Return c
        End Function

#End Region

    End Class

    ''' <summary>Des bordereaux d'encaissement.</summary>
    Partial Public Class BordereauCollection
        Inherits BaseEntityCollection(Of Bordereau)

        Public Sub New()
        End Sub

        Public Sub New(items As IEnumerable(Of Bordereau))
            MyBase.New(items)
        End Sub

        Public Shared Function NewInstance() As BordereauCollection
            Return New BordereauCollection
        End Function

        Public Shared Function NewInstance(items As IEnumerable(Of Bordereau)) As BordereauCollection
            Return New BordereauCollection(items)
        End Function

        ''' <summary>Le total des bordereaux de la liste.</summary>
        Public ReadOnly Property SommeTotale As Decimal
            Get
                ' Sums the stored MontantTotal of each bordereau with no query; an empty list
                ' gives 0.
                Return Me.Sum(Function(b) b.MontantTotal)
            End Get
        End Property

        Public ReadOnly Property NombreTotalPaiements As Integer
            Get
                ' Like SommeTotale, this uses the stored counts, so bordereaux whose totals were
                ' never recalculated contribute their old value.
                Return Me.Sum(Function(b) b.NombrePaiements)
            End Get
        End Property

        ''' <summary>
        ''' Les bordereaux validés d'un exercice, des organismes d'une comptabilité, dont toutes les factures ont reçu
        ''' leur titre (avec titresIncomplets : aussi les autres) ; avec encaisses : aussi ceux déjà archivés.
        ''' </summary>
        Public Shared Function LoadTitresCompletes(annee As Annee, compta As Comptabilite, encaisses As Boolean, titresIncomplets As Boolean,
                                                   handler As DataWorkerEventHandler) As BordereauCollection
            ' Only validated bordereaux of this year are selected, from any organisme whose
            ' comptabilité is the one given.
            Dim sql = "SELECT b.* FROM dbo.FAC_BORDEREAU b INNER JOIN dbo.IS_ORGANISME o ON o.IdOrganisme = b.CdOrganisme " &
                      "WHERE o.CdComptabilite = @compta AND b.AnneeCompta = @an AND b.DtValidation IS NOT NULL"
            ' Without encaisses, archived bordereaux (DtEncaissementCompta set) are left out.
            If Not encaisses Then sql &= " AND b.DtEncaissementCompta IS NULL"
            If Not titresIncomplets Then
                ' EXISTS excludes empty bordereaux, which would otherwise pass the NOT EXISTS test
                ' with no paiement at all; NOT EXISTS rejects any bordereau with a facture still
                ' lacking CdMuseTitre.
                sql &= " AND EXISTS (SELECT 1 FROM dbo.FAC_PAIEMENT p WHERE p.CdBordereau = b.IdBordereau)" &
                       " AND NOT EXISTS (SELECT 1 FROM dbo.FAC_PAIEMENT p INNER JOIN dbo.FAC_FACTURE f ON f.IdFacture = p.CdFacture" &
                       " WHERE p.CdBordereau = b.IdBordereau AND f.CdMuseTitre IS NULL)"
            End If
            Dim c As New BordereauCollection
            Using db As New DataWorker
                ' The most recent number comes first; the values are parameters and only fixed
                ' filters are concatenated.
                c.Fill(db.GetDataTable(handler, CommandType.Text, sql & " ORDER BY b.NumeroOrdre DESC",
                                       New SqlParameter("@compta", compta.IdComptabilite), New SqlParameter("@an", annee.Notation2Chiffres)))
            End Using
            Return c
        End Function

    End Class

    ''' <summary>Un bordereau changé par un contrôle, et ce qui lui a été fait.</summary>
    Public Class BordereauUpdatedEventArgs
        Inherits EventArgs

        Public Sub New(bordereau As Bordereau, action As ActionRealiseSurObjet)
            ' Both values are set once here and cannot change afterwards.
            CurrentBordereau = bordereau
            Me.Action = action
        End Sub

        Public ReadOnly Property CurrentBordereau As Bordereau
        Public ReadOnly Property Action As ActionRealiseSurObjet

    End Class

    ''' <summary>La CVO d'une facture reversée par un bordereau ATM.</summary>
    Public Class BilanCvoCotisation

        ''' <summary>
        ''' The only member declared here; the other part of the class adds the cotisation it came
        ''' from and the save.
        ''' </summary>
        Public Property Facture As Facture

    End Class

    ''' <summary>Un bordereau de reversement ATM : les factures dont il reverse la CVO (FAC_FACTURE.CdBordereauATM).</summary>
    <Table("dbo.FAC_BORDEREAU_ATM", "IdBordereauAtm")>
    Partial Public Class BordereauAtm
        Inherits EntiteOrganisme

        Private _IdBordereauAtm As Integer
        Private _CodeAnnee As String
        Private _NumeroOrdre As Integer

        <Column("IdBordereauAtm")>
        Public Property IdBordereauAtm As Integer
            Get
                Return _IdBordereauAtm
            End Get
            Set(value As Integer)
                SetValue(_IdBordereauAtm, value)
            End Set
        End Property

        <Column("AnneeCompta")>
        Public Property CodeAnnee As String
            Get
                Return _CodeAnnee
            End Get
            Set(value As String)
                SetValue(_CodeAnnee, value)
            End Set
        End Property

        <Column("NumeroOrdre")>
        Public Property NumeroOrdre As Integer
            Get
                Return _NumeroOrdre
            End Get
            Set(value As Integer)
                SetValue(_NumeroOrdre, value)
            End Set
        End Property

        Public ReadOnly Property AnneeComptable As Annee
            Get
                ' Same rule as for Bordereau: an empty code gives Nothing.
                Return If(String.IsNullOrEmpty(_CodeAnnee), Nothing, New Annee(_CodeAnnee))
            End Get
        End Property

        Public ReadOnly Property LibelleNumeroBordereauAtmComplet As String
            Get
                ' Same layout as the bordereau number, for example "C-24-0003" for order 3.
                Return "{0}-{1}-{2}".ToFormatInvariant(CodeOrganisme, _CodeAnnee, _NumeroOrdre.ToString("0000", Globalization.CultureInfo.InvariantCulture))
            End Get
        End Property

        Public ReadOnly Property Factures As List(Of BilanCvoCotisation)
            Get
                ' Runs a new query on every read, with no cache; Details in the other part of the
                ' class keeps the lines it builds from this.
                Dim c As New FactureCollection
                c.FillWhere("CdBordereauATM = @id ORDER BY IdFacture", New SqlParameter("@id", _IdBordereauAtm))
                ' Each facture is wrapped in a BilanCvoCotisation built with the parameterless
                ' constructor, so no cotisation is attached to these lines.
                Return c.Select(Function(f) New BilanCvoCotisation With {.Facture = f}).ToList
            End Get
        End Property

        Public Shadows Function Copy() As BordereauAtm
            ' A typed wrapper over the base copy; no cache needs clearing here, because this part
            ' of the class holds none.
            Return DirectCast(MyBase.Copy(), BordereauAtm)
        End Function

    End Class

    ''' <summary>Un bordereau de transfert de dette ATM : les cotisations (FAC_BILAN_CVO.CdTransfertDetteAtm) dont il transfère la CVO.</summary>
    <Table("dbo.FAC_TRANSFERT_DETTE_ATM", "IdTransfertDetteAtm")>
    Partial Public Class BordereauTransDetteAtm
        Inherits EntiteOrganisme

        Private _IdTransfertDetteAtm As Integer
        Private _CodeAnnee As String
        Private _NumeroOrdre As Integer

        <Column("IdTransfertDetteAtm")>
        Public Property IdTransfertDetteAtm As Integer
            Get
                Return _IdTransfertDetteAtm
            End Get
            Set(value As Integer)
                SetValue(_IdTransfertDetteAtm, value)
            End Set
        End Property

        <Column("AnneeCompta")>
        Public Property CodeAnnee As String
            Get
                Return _CodeAnnee
            End Get
            Set(value As String)
                SetValue(_CodeAnnee, value)
            End Set
        End Property

        <Column("NumeroOrdre")>
        Public Property NumeroOrdre As Integer
            Get
                Return _NumeroOrdre
            End Get
            Set(value As Integer)
                SetValue(_NumeroOrdre, value)
            End Set
        End Property

        Public ReadOnly Property AnneeComptable As Annee
            Get
                ' An empty code gives Nothing, as for the other bordereaux.
                Return If(String.IsNullOrEmpty(_CodeAnnee), Nothing, New Annee(_CodeAnnee))
            End Get
        End Property

        Public ReadOnly Property LibelleNumeroBordereauTransDetteAtmComplet As String
            Get
                ' Same "organisme-year-0000" layout as the other bordereau numbers.
                Return "{0}-{1}-{2}".ToFormatInvariant(CodeOrganisme, _CodeAnnee, _NumeroOrdre.ToString("0000", Globalization.CultureInfo.InvariantCulture))
            End Get
        End Property

        Public ReadOnly Property Cotisations As List(Of BilanCvoCotisation)
            Get
                Dim c As New FactureCollection
                ' The factures are found through the FAC_BILAN_CVO rows that point at this
                ' transfer; each read runs the query again, in IdFacture order.
                c.FillWhere("IdFacture IN (SELECT CdFacture FROM dbo.FAC_BILAN_CVO WHERE CdTransfertDetteAtm = @id) ORDER BY IdFacture", New SqlParameter("@id", _IdTransfertDetteAtm))
                ' Wrapped like the ATM lines, with Facture set and no cotisation attached.
                Return c.Select(Function(f) New BilanCvoCotisation With {.Facture = f}).ToList
            End Get
        End Property

    End Class

End Namespace
