Imports GallaTor.Data
Imports GallaTor.Extensions
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports GallaTor.UI.Core
Imports Lordaren.Core.Data
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>
    ''' Une demande de facturation : les factures d'un organisme, d'une année et d'un type, transmises ensemble à la
    ''' comptabilité. Numérotée par organisme et année à sa création ; validée (les factures passent en facturation),
    ''' puis transmise (Muse, Octagri, papier) ; ses factures reçoivent ensuite leur titre.
    ''' </summary>
    <Table("dbo.FAC_DEMANDE_FACTURATION", "IdDemFact")>
    Public Class DemandeFacturation
        Inherits EntiteOrganisme

        ''' <summary>
        ''' Backing fields for the mapped columns below. The getters and the derived properties read
        ''' these fields directly, so they never go through the setters.
        ''' </summary>
        Private _IdDemFact As Integer
        Private _CodeAnnee As String
        Private _NumeroOrdre As Integer
        Private _TypeFacture As String
        Private _LibelleObjet As String
        Private _Observations As String
        Private _ModeRegroupementFactures As String
        ''' <summary>
        ''' The DateOnly fields use their default value (Nothing, which is DateOnly.MinValue) to
        ''' mean "not set". HasValidation and SaveToDatabase both test for that value.
        ''' </summary>
        Private _DateCreation As DateOnly
        Private _UserCreation As String
        Private _DateValidation As DateOnly
        Private _UserValidation As String
        Private _DateEcheance As DateOnly
        Private _DateReglement As DateOnly
        ''' <summary>
        ''' DateTransmission is a full Date. Its default value means the request has not been
        ''' transmitted, which is what HasTransmission checks.
        ''' </summary>
        Private _DateTransmission As Date
        Private _ModeTransmission As String
        Private _UtilisateurTransmission As String
        ''' <summary>
        ''' These stored aggregates of the invoices are written by LoadStatitiques. Properties such
        ''' as IconeTitresCompletes and LibelleNombreCommandesOctagriValides read them instead of
        ''' counting the loaded invoices.
        ''' </summary>
        Private _NombreFactures As Integer
        Private _NombreTitresRenseignes As Integer
        Private _TotalHT As Decimal
        Private _TotalTva As Decimal
        Private _TotalTtc As Decimal
        Private _TauxRemiseMaximumFactures As Decimal

        ''' <summary>
        ''' These are lazy caches: the Factures getter fills _Factures, and _Imputations and
        ''' _Tarifications are built from it. Reload, Copy and RecalculateBilan set them back to
        ''' Nothing so the next read rebuilds them.
        ''' </summary>
        Private _Factures As FactureCollection
        Private _Imputations As BilanImputationComptaDictionary
        Private _Tarifications As TarifArticleForStatsDictionary

#Region "Colonnes"

        <Column("IdDemFact")>
        Public Property IdDemandeFacturation As Integer
            Get
                Return _IdDemFact
            End Get
            Set(value As Integer)
                SetValue(_IdDemFact, value)
            End Set
        End Property

        ''' <summary>
        ''' CodeAnnee holds the two-digit notation that the Annee setter writes.
        ''' DemandeFacturationCollection.Load filters on the same notation.
        ''' </summary>
        <Column("Annee")>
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

        ''' <summary>Le type des factures (FATYFA) : F facture, P prélèvement, O Octagri.</summary>
        <Column("TypeFacture")>
        Public Property TypeFacture As String
            Get
                Return _TypeFacture
            End Get
            Set(value As String)
                SetValue(_TypeFacture, value)
            End Set
        End Property

        <Column("LibelleObjet")>
        Public Property LibelleObjet As String
            Get
                Return _LibelleObjet
            End Get
            Set(value As String)
                SetValue(_LibelleObjet, value)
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

        ''' <summary>Le regroupement des factures en titres (FAREGR).</summary>
        <Column("ModeRegroupement")>
        Public Property ModeRegroupementFactures As String
            Get
                Return _ModeRegroupementFactures
            End Get
            Set(value As String)
                SetValue(_ModeRegroupementFactures, value)
            End Set
        End Property

        <Column("DtCreation")>
        Public Property DateCreation As DateOnly
            Get
                Return _DateCreation
            End Get
            Set(value As DateOnly)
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

        <Column("DtValidation")>
        Public Property DateValidation As DateOnly
            Get
                Return _DateValidation
            End Get
            Set(value As DateOnly)
                SetValue(_DateValidation, value)
            End Set
        End Property

        <Column("UserValidation")>
        Public Property UserValidation As String
            Get
                Return _UserValidation
            End Get
            Set(value As String)
                SetValue(_UserValidation, value)
            End Set
        End Property

        ''' <summary>Le jour du prélèvement (demande de prélèvements).</summary>
        <Column("DtEcheance")>
        Public Property DateEcheance As DateOnly
            Get
                Return _DateEcheance
            End Get
            Set(value As DateOnly)
                SetValue(_DateEcheance, value)
            End Set
        End Property

        ''' <summary>Le jour où le prélèvement est réglé.</summary>
        <Column("DtReglement")>
        Public Property DateReglement As DateOnly
            Get
                Return _DateReglement
            End Get
            Set(value As DateOnly)
                SetValue(_DateReglement, value)
            End Set
        End Property

        <Column("DtTransmission")>
        Public Property DateTransmission As Date
            Get
                Return _DateTransmission
            End Get
            Set(value As Date)
                SetValue(_DateTransmission, value)
            End Set
        End Property

        ''' <summary>Comment la demande a été transmise : M mail (Muse), O Octagri, P papier.</summary>
        <Column("ModeTransmission")>
        Public Property ModeTransmission As String
            Get
                Return _ModeTransmission
            End Get
            Set(value As String)
                SetValue(_ModeTransmission, value)
                ' Change notification is also raised for LibelleModeTransmission. That label is
                ' computed from this field and has no setter of its own to notify.
                OnPropertyChanged(NameOf(LibelleModeTransmission))
            End Set
        End Property

        <Column("UserTransmission")>
        Public Property UtilisateurTransmission As String
            Get
                Return _UtilisateurTransmission
            End Get
            Set(value As String)
                SetValue(_UtilisateurTransmission, value)
            End Set
        End Property

        <Column("NbFactures")>
        Public Property NombreFactures As Integer
            Get
                Return _NombreFactures
            End Get
            Set(value As Integer)
                SetValue(_NombreFactures, value)
            End Set
        End Property

        <Column("NbTitres")>
        Public Property NombreTitresRenseignes As Integer
            Get
                Return _NombreTitresRenseignes
            End Get
            Set(value As Integer)
                SetValue(_NombreTitresRenseignes, value)
            End Set
        End Property

        <Column("TotalHT")>
        Public Property TotalHT As Decimal
            Get
                Return _TotalHT
            End Get
            Set(value As Decimal)
                SetValue(_TotalHT, value)
            End Set
        End Property

        <Column("TotalTva")>
        Public Property TotalTva As Decimal
            Get
                Return _TotalTva
            End Get
            Set(value As Decimal)
                SetValue(_TotalTva, value)
            End Set
        End Property

        <Column("TotalTTC")>
        Public Property TotalTtc As Decimal
            Get
                Return _TotalTtc
            End Get
            Set(value As Decimal)
                SetValue(_TotalTtc, value)
            End Set
        End Property

        <Column("TauxRemiseMax")>
        Public Property TauxRemiseMaximumFactures As Decimal
            Get
                Return _TauxRemiseMaximumFactures
            End Get
            Set(value As Decimal)
                SetValue(_TauxRemiseMaximumFactures, value)
            End Set
        End Property

#End Region

#Region "Propriétés"

        Public Property Annee As Annee
            Get
                ' The Annee is rebuilt from CodeAnnee on every read, so each call returns a new
                ' instance. An empty or missing code gives Nothing.
                Return If(String.IsNullOrEmpty(_CodeAnnee), Nothing, New Annee(_CodeAnnee))
            End Get
            Set(value As Annee)
                ' Assigning Nothing clears CodeAnnee through the null-conditional; otherwise only
                ' the two-digit notation is kept.
                CodeAnnee = value?.Notation2Chiffres
            End Set
        End Property

        ''' <summary>Les factures de la demande (celles qu'on y ajoute avant la première sauvegarde comprises).</summary>
        Public ReadOnly Property Factures As FactureCollection
            Get
                If _Factures Is Nothing Then
                    ' An invoice taken out of the request leaves it; it is not deleted.
                    _Factures = New FactureCollection With {.DeleteOnListRemove = False}
                    ' A request that was never saved has id 0, so nothing is read and the
                    ' collection holds only invoices added in memory. A saved request loads the
                    ' invoices whose CdDemandeFact matches, in IdFacture order.
                    If _IdDemFact <> 0 Then _Factures.FillWhere("CdDemandeFact = @id ORDER BY IdFacture", New SqlParameter("@id", _IdDemFact))
                End If
                Return _Factures
            End Get
        End Property

        Public ReadOnly Property ImputationsComptables As BilanImputationComptaDictionary
            Get
                ' Built once from the invoices present at first access and then kept. Later
                ' changes to Factures are not reflected until RecalculateBilan, Reload or Copy
                ' clears the cache.
                If _Imputations Is Nothing Then _Imputations = Factures.ImputationsComptables
                Return _Imputations
            End Get
        End Property

        Public ReadOnly Property Tarifications As TarifArticleForStatsDictionary
            Get
                ' Cached the same way as ImputationsComptables, but over the tariffs that the
                ' invoice collection computes.
                If _Tarifications Is Nothing Then _Tarifications = Factures.Tarifications
                Return _Tarifications
            End Get
        End Property

        Public ReadOnly Property HasValidation As Boolean
            Get
                ' Comparing a DateOnly with Nothing compares it with DateOnly.MinValue, so any
                ' validation date that has been set counts as validated.
                Return _DateValidation <> Nothing
            End Get
        End Property

        Public ReadOnly Property HasTransmission As Boolean
            Get
                Return _DateTransmission <> Nothing
            End Get
        End Property

        Public ReadOnly Property HasFactureWithTitre As Boolean
            Get
                ' Reading this loads the invoices if they are not cached yet.
                ' OterValidationDemande relies on it to refuse removing validation.
                Return Factures.Any(Function(f) f.HasTitre)
            End Get
        End Property

        Public ReadOnly Property HasFactureWithCommandeOctagri As Boolean
            Get
                Return Factures.Any(Function(f) f.HasCommandesOctagri)
            End Get
        End Property

        Public ReadOnly Property EstDemandeOctagri As Boolean
            Get
                ' The letters tested here and in EstDemandePrelevement are the type codes listed
                ' on TypeFacture.
                Return _TypeFacture = "O"
            End Get
        End Property

        Public ReadOnly Property EstDemandePrelevement As Boolean
            Get
                Return _TypeFacture = "P"
            End Get
        End Property

        Public ReadOnly Property LibelleAnnee As String
            Get
                Return Annee?.Notation4Chiffres
            End Get
        End Property

        Public ReadOnly Property LibelleNumeroDemande As String
            Get
                ' Example: NumeroOrdre 3 gives 0003, and 12345 gives 12345 because the format pads
                ' but does not truncate. Zero means the request is not numbered yet and gives an
                ' empty string.
                Return If(_NumeroOrdre = 0, "", _NumeroOrdre.ToString("0000", Globalization.CultureInfo.InvariantCulture))
            End Get
        End Property

        ''' <summary>Organisme, année et numéro : CARAE-24-0003.</summary>
        Public ReadOnly Property LibelleNumeroDemandeComplet As String
            Get
                ' NumeroOrdre is only assigned when a new request is saved, so zero identifies an
                ' unsaved request.
                If _NumeroOrdre = 0 Then Return "(nouvelle)"
                ' Joins the organism code, the two-digit year code and the padded number with
                ' hyphens.
                Return "{0}-{1}-{2}".ToFormatInvariant(CodeOrganisme, _CodeAnnee, LibelleNumeroDemande)
            End Get
        End Property

        Public ReadOnly Property LibelleTypeFacture As String
            Get
                ' Each read loads the FATYFA reference values for the current type code. It
                ' returns the first matching label, or Nothing when no value matches.
                Return RefFacturationDiversCollection.Load("FATYFA", {_TypeFacture}).FirstOrDefault?.Libelle
            End Get
        End Property

        Public ReadOnly Property LibelleTotalTtc As String
            Get
                Return _TotalTtc.ToCurrencyString(2)
            End Get
        End Property

        Public ReadOnly Property LibelleModeTransmission As String
            Get
                ' Any code other than M, O or P gives an empty label. This includes Nothing, which
                ' OterValidationDemande sets.
                Select Case _ModeTransmission
                    Case "M" : Return "Mail (Muse)"
                    Case "O" : Return "Octagri"
                    Case "P" : Return "Papier"
                    Case Else : Return ""
                End Select
            End Get
        End Property

        Public ReadOnly Property LibelleNombreCommandesOctagriValides As String
            Get
                If Not EstDemandeOctagri Then Return ""
                ' Example: 7 invoices with HasCommandesOctagri out of a stored NombreFactures of
                ' 10 gives "7 / 10". The numerator counts the loaded invoices, while the
                ' denominator is the stored statistic.
                Return "{0} / {1}".ToFormatInvariant(Factures.Where(Function(f) f.HasCommandesOctagri).Count, _NombreFactures)
            End Get
        End Property

        ''' <summary>Lettrage Muse des diminutions de recette de CVO : aucun ici.</summary>
        Public ReadOnly Property LettrageMuseDiminutionRecetteCVO As String
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property IconeTransmission As Icon
            Get
                Return If(HasTransmission, SystemIcons.Information, Nothing)
            End Get
        End Property

        Public ReadOnly Property IconeTitresCompletes As Icon
            Get
                ' No icon is shown when the stored invoice count is zero or when the request is
                ' not validated.
                If _NombreFactures = 0 OrElse Not HasValidation Then Return Nothing
                ' Example: 10 invoices with 10 titles gives the Information icon, and 10 invoices
                ' with 8 titles gives Warning. Both counts come from the stored statistics, not
                ' from the loaded invoices.
                Return If(_NombreTitresRenseignes >= _NombreFactures, SystemIcons.Information, SystemIcons.Warning)
            End Get
        End Property

        Public ReadOnly Property IconeCommandesOctagriCompletes As Icon
            Get
                If Not EstDemandeOctagri OrElse _NombreFactures = 0 Then Return Nothing
                ' Unlike IconeTitresCompletes, this property loads the invoices and tests each
                ' one. Only the zero check uses the stored count.
                Return If(Factures.All(Function(f) f.HasCommandesOctagri), SystemIcons.Information, SystemIcons.Warning)
            End Get
        End Property

#End Region

#Region "Règles"

        ''' <summary>Valide la demande : refusé si déjà validée, vide, ou (prélèvement) sans échéance.</summary>
        Public Function ValiderDemande() As Boolean
            ' An already validated request is refused silently, while the other refusals show a
            ' warning to the user.
            If HasValidation Then Return False
            If Factures.Count = 0 Then
                UserMessage.MessageWarning("Validation impossible", "La demande de facturation ne contient aucune facture.")
                Return False
            End If
            ' For a request of type P, validation needs DateReglement to be set (not MinValue).
            If EstDemandePrelevement AndAlso _DateReglement = DateOnly.MinValue Then
                UserMessage.MessageWarning("Validation impossible", "Une demande de prélèvements doit avoir une date d'échéance.")
                Return False
            End If
            ' Only the properties change here and nothing is saved. Invoice statuses follow only
            ' when EvaluateStatutFactures is called.
            DateValidation = DateOnly.FromDateTime(Date.Today)
            UserValidation = UtilisateurCourant()
            Return True
        End Function

        ''' <summary>Ôte la validation : refusé quand une facture a déjà un titre ou une commande Octagri.</summary>
        Public Function OterValidationDemande() As Boolean
            ' Refused when the request is not validated, or when any invoice has a title or
            ' HasCommandesOctagri. The last two checks load the invoices.
            If Not HasValidation OrElse HasFactureWithTitre OrElse HasFactureWithCommandeOctagri Then Return False
            ' Removing validation also clears all three transmission fields, so HasTransmission
            ' becomes False together with HasValidation.
            DateValidation = Nothing
            UserValidation = Nothing
            DateTransmission = Nothing
            ModeTransmission = Nothing
            UtilisateurTransmission = Nothing
            Return True
        End Function

        ''' <summary>Met le statut des factures en accord avec la demande : en facturation une fois validée.</summary>
        Public Sub EvaluateStatutFactures()
            ' Each invoice is saved right after its status changes. The request itself is not
            ' saved here.
            For Each f In Factures
                If HasValidation Then
                    ' The validation date is passed to MettreEnFacturation as midnight of that
                    ' day.
                    f.MettreEnFacturation(_DateValidation.ToDateTime(TimeOnly.MinValue))
                Else
                    f.OterMiseEnFacturation()
                End If
                f.SaveToDatabase()
            Next
        End Sub

        ''' <summary>Recalcule nombre de factures, totaux, titres renseignés ; force : relit les factures.</summary>
        Public Sub LoadStatitiques(force As Boolean)
            ' With force set, the cache is dropped so Factures rereads the invoices from the
            ' database. Without it, the in-memory list is counted, including invoices not saved
            ' yet.
            If force Then _Factures = Nothing
            ' Invoices marked Deleted are excluded from every count, sum and maximum below.
            Dim l = Factures.Where(Function(f) f.DataState <> DataState.Deleted).ToList
            NombreFactures = l.Count
            ' Example: 5 active invoices, 3 of them with a title, give NombreFactures 5 and
            ' NombreTitresRenseignes 3.
            NombreTitresRenseignes = l.Where(Function(f) f.HasTitre).Count
            TotalHT = l.Sum(Function(f) f.TotalHT)
            TotalTva = l.Sum(Function(f) f.TotalTva)
            TotalTtc = l.Sum(Function(f) f.TotalTtc)
            ' Max throws on an empty sequence, so zero is set explicitly when there are no
            ' invoices.
            TauxRemiseMaximumFactures = If(l.Count = 0, 0D, l.Max(Function(f) f.TauxRemiseMaximum))
        End Sub

        ''' <summary>Relit les factures et recalcule statistiques et bilans (après retrait d'une facture).</summary>
        Public Sub RecalculateBilan()
            ' The two bilan caches are cleared first, so ImputationsComptables and Tarifications
            ' are rebuilt from the reread invoices on their next access.
            _Imputations = Nothing
            _Tarifications = Nothing
            LoadStatitiques(True)
        End Sub

        Private Shared Function UtilisateurCourant() As String
            ' The login returned here is stored as the creating user and the validating user.
            Return Global.Lordaren.Apps.GestIpg.GestIpgRuntimeSettings.LoginUtilisateur()
        End Function

        Protected Overrides Sub ValidateRules(errors As List(Of String))
            ' The base rules run first. These two then add messages when the year code or the
            ' invoice type is missing.
            MyBase.ValidateRules(errors)
            If String.IsNullOrEmpty(_CodeAnnee) Then errors.Add("L'exercice comptable est obligatoire.")
            If String.IsNullOrEmpty(_TypeFacture) Then errors.Add("Le type de facture est obligatoire.")
        End Sub

        Protected Overrides Function CanBeDeleted() As Boolean
            ' A validated request cannot be deleted; its validation has to be removed first.
            Return Not HasValidation
        End Function

        ''' <summary>
        ''' Nouvelle demande : numéro suivant de l'organisme et de l'année, date de création, puis ses factures y
        ''' sont rattachées. Suppression : les factures sont d'abord détachées.
        ''' </summary>
        Public Overrides Function SaveToDatabase() As Boolean
            Select Case DataState
                Case DataState.Added
                    ' A new request is checked before any default is filled in and before a number
                    ' is taken.
                    If Not Validate() Then Return False
                    ' The creation date and user are only filled when still unset, so values set
                    ' by the caller are kept.
                    If _DateCreation = DateOnly.MinValue Then DateCreation = DateOnly.FromDateTime(Date.Today)
                    If String.IsNullOrEmpty(_UserCreation) Then UserCreation = UtilisateurCourant()
                    ' The next number is one more than the highest for the same organism and year,
                    ' or 1 when there is none. For example, existing numbers 1, 2 and 5 give 6.
                    ' The number is read on a separate connection before the row is inserted.
                    Using db = NewLordarenDataWorker.NewInstance
                        NumeroOrdre = CInt(db.ExecuteScalar(CommandType.Text, "SELECT COALESCE(MAX(NumeroOrdre), 0) + 1 FROM dbo.FAC_DEMANDE_FACTURATION WHERE CdOrganisme = @org AND Annee = @an",
                                                            New SqlParameter("@org", CodeOrganisme), New SqlParameter("@an", _CodeAnnee)))
                    End Using
                    ' Statistics are computed from the in-memory invoices without rereading them.
                    ' This way the totals saved with the request include invoices added before
                    ' this first save.
                    LoadStatitiques(False)
                    ' The request row is saved first so that it exists before the invoices are
                    ' attached to it.
                    If Not MyBase.SaveToDatabase() Then Return False
                    For Each f In Factures
                        f.RattacherDemandeFacturation(Me)
                        If Not f.SaveToDatabase() Then
                            ' When an invoice fails to save, the request is marked with Delete,
                            ' saved again through the base, and False is returned. Invoices
                            ' already saved earlier in this loop are not revisited.
                            Delete()
                            MyBase.SaveToDatabase()
                            Return False
                        End If
                    Next
                    Return True
                Case DataState.Deleted
                    ' Before the request row goes, every invoice for which
                    ' OterDemandeFacturationCA67 returns True is saved. The request itself is
                    ' saved last.
                    For Each f In Factures
                        If f.OterDemandeFacturationCA67() Then f.SaveToDatabase()
                    Next
                    Return MyBase.SaveToDatabase()
                Case Else
                    ' Other states save through the base only; the invoices are left untouched.
                    Return MyBase.SaveToDatabase()
            End Select
        End Function

        Public Overrides Function Reload() As Boolean
            ' The base reload runs first. The three caches are then dropped, so the invoices and
            ' bilans are read again for the reloaded id.
            Dim ok = MyBase.Reload()
            _Factures = Nothing
            _Imputations = Nothing
            _Tarifications = Nothing
            Return ok
        End Function

        ''' <summary>
        ''' Shadows hides the base Copy in order to return the typed result. A call made through a
        ''' base-typed reference reaches the base method and skips the cache reset below.
        ''' </summary>
        Public Shadows Function Copy() As DemandeFacturation
            Dim c = DirectCast(MyBase.Copy(), DemandeFacturation)
            ' The copy starts with empty caches, so it never shares the original's invoice
            ' collection or bilans. They load on first access, using the copy's own id.
            c._Factures = Nothing
            c._Imputations = Nothing
            c._Tarifications = Nothing
            Return c
        End Function

        Public Shared Function Load(idDemande As Integer) As DemandeFacturation
            Dim c As New DemandeFacturationCollection
            ' Returns Nothing when no row has this id.
            c.FillWhere("IdDemFact = @id", New SqlParameter("@id", idDemande))
            Return c.FirstOrDefault
        End Function

#End Region

    End Class

    ''' <summary>Les demandes de facturation d'un organisme et d'une année.</summary>
    Public Class DemandeFacturationCollection
        Inherits BaseEntityCollection(Of DemandeFacturation)

        Public Shared Function NewInstance() As DemandeFacturationCollection
            Return New DemandeFacturationCollection
        End Function

        ''' <summary>Les demandes, les plus récentes en tête.</summary>
        Public Shared Function Load(annee As Annee, org As Organisme, updatable As Boolean, chargerFactures As Boolean,
                                    handler As EventHandler(Of DataProcessingEventArgs)) As DemandeFacturationCollection
            Dim c As New DemandeFacturationCollection
            Using db = NewLordarenDataWorker.NewInstance
                ' Rows are filtered on the organism id and the two-digit year code and sorted by
                ' NumeroOrdre descending, so the highest number comes first.
                c.Fill(db.GetDataTable(CommandType.Text,
                                       "SELECT * FROM dbo.FAC_DEMANDE_FACTURATION WHERE CdOrganisme = @org AND Annee = @an ORDER BY NumeroOrdre DESC",
                                       New SqlParameter("@org", org.IdOrganisme), New SqlParameter("@an", annee.Notation2Chiffres)))
            End Using
            If chargerFactures Then
                For Each d In c
                    ' With chargerFactures set, each request loads its invoices and recomputes its
                    ' statistics in memory. Nothing is saved.
                    d.LoadStatitiques(False)
                Next
            End If
            Return c
        End Function

    End Class

    ''' <summary>Une demande de facturation changée par un contrôle, et ce qui lui a été fait.</summary>
    Public Class DemandeFacturationUpdatedEventArgs
        Inherits EventArgs

        Public Sub New(demande As DemandeFacturation, action As ActionRealiseSurObjet)
            ' The request and the action are both fixed at construction and exposed read-only.
            CurrentDemandeFacturation = demande
            Me.Action = action
        End Sub

        Public ReadOnly Property CurrentDemandeFacturation As DemandeFacturation
        Public ReadOnly Property Action As ActionRealiseSurObjet

    End Class

End Namespace
