Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ' Le type de cotisation tel que les traitements de maintenance le recopient : réglages, prestation, articles.
    Partial Public Class TypeCotisation

        Private _CodePrestation As Integer?
        Private _ModeSelection As String
        Private _DepartementSelection As Departement
        Private _SousTypeCotisation As String
        Private _CodeOrganismePrestation As String
        Private _DateRechercheActifOC As Date
        Private _TauxMinRemiseNotifElectronique As Decimal
        Private _AvecRemiseNotifElectronique As Boolean
        Private _MinimumNombreBovins As Integer
        Private _MaximumNombreBovins As Integer
        Private _AvecRemboursementN98 As Boolean
        Private _FranchiseRemboursementN98 As Decimal
        Private _OnlyActifsDateJourTraitement As Boolean
        Private _AvecForfaitNotificationElectronique As Boolean
        Private _AvecCotisationCpb As Boolean
        Private _AvecDocumentCirculationOC As Boolean
        Private _AvecForfaitElevageVolaille As Boolean
        Private _AvecDetailVolaille As Boolean
        Private _AvecFactBouclesN10 As Boolean
        Private _AvecFactBouclesR2Elec As Boolean
        Private _NombreBovinsArrondi As Boolean
        Private _AvecArticleFacultatif As Boolean
        Private _TitreArticleFacultatif As String

        ''' <summary>
        ''' Nothing here means the type has no prestation, and the Prestation property then returns
        ''' Nothing without a lookup.
        ''' </summary>
        <Column("CdPrestation")>
        Public Property CodePrestation As Integer?
            Get
                Return _CodePrestation
            End Get
            Set(value As Integer?)
                SetValue(_CodePrestation, value)
            End Set
        End Property

        ''' <summary>Comment les tiers de la campagne sont choisis.</summary>
        <Column("ModeSelection")>
        Public Property ModeSelection As String
            Get
                Return _ModeSelection
            End Get
            Set(value As String)
                SetValue(_ModeSelection, value)
            End Set
        End Property

        ''' <summary>Le département (ou la région) où se cherchent les tiers.</summary>
        <Column("CdDepartement")>
        Public Property DepartementSelection As Departement
            Get
                Return _DepartementSelection
            End Get
            Set(value As Departement)
                SetValue(_DepartementSelection, value)
            End Set
        End Property

        ''' <summary>Le sous-type ("COBO", "COOC"…), qui distingue les types d'une même espèce.</summary>
        <Column("CdSousTypeCotisation")>
        Public Property SousTypeCotisation As String
            Get
                Return _SousTypeCotisation
            End Get
            Set(value As String)
                SetValue(_SousTypeCotisation, value)
            End Set
        End Property

        ''' <summary>L'organisme qui rend la prestation facturée.</summary>
        <Column("CdOrganismePrestation")>
        Public Property CodeOrganismePrestation As String
            Get
                Return _CodeOrganismePrestation
            End Get
            Set(value As String)
                SetValue(_CodeOrganismePrestation, value)
            End Set
        End Property

        ''' <summary>
        ''' This property and the ones below are read and written only as column values; this file
        ''' attaches no rule to them, such as a check that MinimumNombreBovins stays at or below
        ''' MaximumNombreBovins.
        ''' </summary>
        <Column("DtRechercheActifOC")>
        Public Property DateRechercheActifOC As Date
            Get
                Return _DateRechercheActifOC
            End Get
            Set(value As Date)
                SetValue(_DateRechercheActifOC, value)
            End Set
        End Property

        <Column("TauxMinRemiseNotifElec")>
        Public Property TauxMinRemiseNotifElectronique As Decimal
            Get
                Return _TauxMinRemiseNotifElectronique
            End Get
            Set(value As Decimal)
                SetValue(_TauxMinRemiseNotifElectronique, value)
            End Set
        End Property

        <Column("AvecRemiseNotifElec")>
        Public Property AvecRemiseNotifElectronique As Boolean
            Get
                Return _AvecRemiseNotifElectronique
            End Get
            Set(value As Boolean)
                SetValue(_AvecRemiseNotifElectronique, value)
            End Set
        End Property

        <Column("MinimumNombreBovins")>
        Public Property MinimumNombreBovins As Integer
            Get
                Return _MinimumNombreBovins
            End Get
            Set(value As Integer)
                SetValue(_MinimumNombreBovins, value)
            End Set
        End Property

        <Column("MaximumNombreBovins")>
        Public Property MaximumNombreBovins As Integer
            Get
                Return _MaximumNombreBovins
            End Get
            Set(value As Integer)
                SetValue(_MaximumNombreBovins, value)
            End Set
        End Property

        <Column("AvecRemboursementN98")>
        Public Property AvecRemboursementN98 As Boolean
            Get
                Return _AvecRemboursementN98
            End Get
            Set(value As Boolean)
                SetValue(_AvecRemboursementN98, value)
            End Set
        End Property

        <Column("FranchiseRemboursementN98")>
        Public Property FranchiseRemboursementN98 As Decimal
            Get
                Return _FranchiseRemboursementN98
            End Get
            Set(value As Decimal)
                SetValue(_FranchiseRemboursementN98, value)
            End Set
        End Property

        <Column("OnlyActifsDateJourTraitement")>
        Public Property OnlyActifsDateJourTraitement As Boolean
            Get
                Return _OnlyActifsDateJourTraitement
            End Get
            Set(value As Boolean)
                SetValue(_OnlyActifsDateJourTraitement, value)
            End Set
        End Property

        <Column("AvecForfaitNotifElec")>
        Public Property AvecForfaitNotificationElectronique As Boolean
            Get
                Return _AvecForfaitNotificationElectronique
            End Get
            Set(value As Boolean)
                SetValue(_AvecForfaitNotificationElectronique, value)
            End Set
        End Property

        <Column("AvecCotisationCpb")>
        Public Property AvecCotisationCpb As Boolean
            Get
                Return _AvecCotisationCpb
            End Get
            Set(value As Boolean)
                SetValue(_AvecCotisationCpb, value)
            End Set
        End Property

        <Column("AvecDocumentCirculationOC")>
        Public Property AvecDocumentCirculationOC As Boolean
            Get
                Return _AvecDocumentCirculationOC
            End Get
            Set(value As Boolean)
                SetValue(_AvecDocumentCirculationOC, value)
            End Set
        End Property

        <Column("AvecForfaitElevageVolaille")>
        Public Property AvecForfaitElevageVolaille As Boolean
            Get
                Return _AvecForfaitElevageVolaille
            End Get
            Set(value As Boolean)
                SetValue(_AvecForfaitElevageVolaille, value)
            End Set
        End Property

        <Column("AvecDetailVolaille")>
        Public Property AvecDetailVolaille As Boolean
            Get
                Return _AvecDetailVolaille
            End Get
            Set(value As Boolean)
                SetValue(_AvecDetailVolaille, value)
            End Set
        End Property

        <Column("AvecFactBouclesN10")>
        Public Property AvecFactBouclesN10 As Boolean
            Get
                Return _AvecFactBouclesN10
            End Get
            Set(value As Boolean)
                SetValue(_AvecFactBouclesN10, value)
            End Set
        End Property

        <Column("AvecFactBouclesR2Elec")>
        Public Property AvecFactBouclesR2Elec As Boolean
            Get
                Return _AvecFactBouclesR2Elec
            End Get
            Set(value As Boolean)
                SetValue(_AvecFactBouclesR2Elec, value)
            End Set
        End Property

        <Column("NombreBovinsArrondi")>
        Public Property NombreBovinsArrondi As Boolean
            Get
                Return _NombreBovinsArrondi
            End Get
            Set(value As Boolean)
                SetValue(_NombreBovinsArrondi, value)
            End Set
        End Property

        <Column("AvecArticleFacultatif")>
        Public Property AvecArticleFacultatif As Boolean
            Get
                Return _AvecArticleFacultatif
            End Get
            Set(value As Boolean)
                SetValue(_AvecArticleFacultatif, value)
            End Set
        End Property

        <Column("TitreArticleFacultatif")>
        Public Property TitreArticleFacultatif As String
            Get
                Return _TitreArticleFacultatif
            End Get
            Set(value As String)
                SetValue(_TitreArticleFacultatif, value)
            End Set
        End Property
        ''' <summary>
        ''' A cache shared by every instance and every caller, filled only by the shared Load. The
        ''' key joins campaign, species, organisme, departement and sub-type. Callers get the cached
        ''' object itself, so a change made to it through one caller shows in every later Load until
        ''' ResetDictionary clears it.
        ''' </summary>
        Private Shared ReadOnly _Dictionary As New Dictionary(Of String, TypeCotisation)
        ''' <summary>
        ''' Nothing until Articles is first read. SaveToDatabase treats Nothing as "articles
        ''' untouched" and skips them. Reload sets it back to Nothing.
        ''' </summary>
        Private _Articles As TypeCotisationArticleCollection

        ''' <summary>La campagne (l'année) du type.</summary>
        Public Property Campagne As Annee
            Get
                ' Builds a new Annee from CodeCampagne on every read. A Nothing or empty code
                ' gives Nothing instead of an Annee.
                Return If(String.IsNullOrEmpty(CodeCampagne), Nothing, New Annee(CodeCampagne))
            End Get
            Set(value As Annee)
                ' Setting Nothing clears CodeCampagne through the null-conditional, without
                ' raising an exception.
                CodeCampagne = value?.Notation2Chiffres
            End Set
        End Property

        ''' <summary>L'espèce (référence FAESPE, ValRef : son code).</summary>
        Public Property Espece As RefFacturationDivers
            Get
                ' Queries the FAESPE reference on every read, with no caching. Gives Nothing when
                ' CodeEspece is Nothing or when no reference row matches.
                Return If(CodeEspece Is Nothing, Nothing, RefFacturationDiversCollection.Load("FAESPE", {CodeEspece}).FirstOrDefault)
            End Get
            Set(value As RefFacturationDivers)
                CodeEspece = value?.ValRef
            End Set
        End Property

        ''' <summary>La prestation que facturent les cotisations du type.</summary>
        Public Property Prestation As Prestation
            Get
                Return If(CodePrestation.HasValue, Prestation.GetPrestation(CodePrestation.Value), Nothing)
            End Get
            Set(value As Prestation)
                ' The CType is needed because If(cond, Nothing, IdPrestation) alone would type the
                ' result as Integer. Nothing would then become 0, a real id, instead of leaving
                ' CodePrestation empty.
                CodePrestation = If(value Is Nothing, CType(Nothing, Integer?), value.IdPrestation)
            End Set
        End Property

        ''' <summary>Les articles que facturent les cotisations du type, dans leur ordre.</summary>
        Public ReadOnly Property Articles As TypeCotisationArticleCollection
            Get
                ' Loaded lazily, once per instance. Later reads return the same collection, so
                ' articles added or removed in memory persist until SaveToDatabase or Reload.
                If _Articles Is Nothing Then
                    _Articles = New TypeCotisationArticleCollection
                    ' A type with IdTypeCotisation 0 gets an empty collection without a query, so
                    ' articles can be added before the type is first saved. Ordering by
                    ' IdTypeCotisationArticle after Rang keeps articles of equal rank in a stable
                    ' order.
                    If IdTypeCotisation <> 0 Then _Articles.FillWhere("CdTypeCotisation = @id ORDER BY Rang, IdTypeCotisationArticle", New SqlParameter("@id", IdTypeCotisation))
                End If
                Return _Articles
            End Get
        End Property

        ''' <summary>Le mode de décompte de chaque tarif d'article du type.</summary>
        Friend Function ModesDecompte() As Dictionary(Of Integer, String)
            ' Maps each tariff to the counting mode of its first article in Articles order.
            Dim d As New Dictionary(Of Integer, String)
            For Each a In Articles
                ' Articles without a tariff are skipped, and a later article with the same tariff
                ' does not overwrite the first. Example: (tariff 5, FIXE), (tariff 5, NBBOV), (no
                ' tariff, CVO_B) gives {5: "FIXE"}.
                If a.CodeTarifArticle.HasValue AndAlso Not d.ContainsKey(a.CodeTarifArticle.Value) Then d(a.CodeTarifArticle.Value) = a.ModeDecompte
            Next
            Return d
        End Function

        ''' <summary>Enregistre le type, puis ses articles, ensemble.</summary>
        Public Overrides Function SaveToDatabase() As Boolean
            ' Runs inside Transaction.Executer, so the type row and its article rows are committed
            ' or rolled back together. If a transaction is already open, the work joins it and its
            ' opener decides the outcome.
            Return Transaction.Executer(
                Function()
                    ' The articles take IdTypeCotisation as it stands after this save, which is
                    ' why the base save must come first. If it fails, False rolls everything back.
                    If Not MyBase.SaveToDatabase() Then Return False
                    ' Articles never read are not saved. A deleted type also returns True here
                    ' without touching its articles.
                    If _Articles Is Nothing OrElse DataState = DataState.Deleted Then Return True
                    ' rang counts each article's position in the collection, starting at 1.
                    Dim rang = 0
                    For Each a In _Articles
                        rang += 1
                        ' The comparison avoids calling SetValue when the link is already right.
                        If a.CodeTypeCotisation <> IdTypeCotisation Then a.CodeTypeCotisation = IdTypeCotisation
                        ' Only Added articles receive their position, so existing articles keep
                        ' their stored Rang. Example: two stored articles ranked 10 and 20 plus a
                        ' new third one leave 10 and 20 unchanged, and the new one gets 3.
                        If a.DataState = DataState.Added Then a.Rang = rang
                    Next
                    ' The collection's result decides whether the transaction commits.
                    Return _Articles.SaveToDatabase()
                End Function)
        End Function

        ''' <summary>Relit le type ; vrai s'il existe encore.</summary>
        Public Overrides Function Reload() As Boolean
            ' Drops the article collection so the next Articles read queries again. Article
            ' changes not yet saved are discarded here.
            _Articles = Nothing
            Return MyBase.Reload()
        End Function

        ''' <summary>Le type d'une campagne, d'une espèce, d'un organisme, d'un département et d'un sous-type, ou Nothing (gardé en mémoire jusqu'à <see cref="ResetDictionary"/>).</summary>
        Public Shared Function Load(campagne As Annee, codeEspece As String, codeOrganisme As String, departement As Departement, codeSousType As String) As TypeCotisation
            ' The campagne argument must not be Nothing, since Notation2Chiffres is read
            ' unconditionally. String.Join writes a Nothing sub-type as empty text. Example: "26",
            ' "BO", "ATMRU", a departement whose integer value is 35, and Nothing give
            ' "26|BO|ATMRU|35|". This matches the query, which also treats NULL and "" as the same
            ' sub-type.
            Dim cle = String.Join("|", campagne.Notation2Chiffres, codeEspece, codeOrganisme, CInt(departement), codeSousType)
            Dim t As TypeCotisation = Nothing
            ' Only types that are found are cached. A miss queries again on each call, so a type
            ' created later, for example by CreateTypeCotisationPourTransfertAtm, is found on the
            ' next Load.
            If Not _Dictionary.TryGetValue(cle, t) Then
                Dim c As New TypeCotisationCollection
                ' COALESCE matches a NULL CdSousTypeCotisation against the "" sent for a Nothing
                ' sub-type. When several rows match, ORDER BY with LIMIT 1 keeps the one with the
                ' lowest IdTypeCotisation.
                c.FillWhere("CdCampagne = @an AND Espece = @esp AND CdOrganisme = @org AND CdDepartement = @dep AND COALESCE(CdSousTypeCotisation, '') = @st ORDER BY IdTypeCotisation LIMIT 1",
                            New SqlParameter("@an", campagne.Notation2Chiffres), New SqlParameter("@esp", codeEspece), New SqlParameter("@org", codeOrganisme),
                            New SqlParameter("@dep", CInt(departement)), New SqlParameter("@st", If(codeSousType, "")))
                t = c.FirstOrDefault
                If t IsNot Nothing Then _Dictionary(cle) = t
            End If
            Return t
        End Function

        ''' <summary>Oublie les types lus par <see cref="Load(Annee, String, String, Departement, String)"/>.</summary>
        Public Shared Sub ResetDictionary()
            ' Empties the cache for every caller at once. The next Load of any key queries the
            ' table again.
            _Dictionary.Clear()
        End Sub

        ''' <summary>
        ''' Crée, s'il n'existe pas, le type de l'ATM (organisme ATMRU) qui reçoit les dettes de CVO transférées des
        ''' cotisations de ce type : même campagne, espèce et sous-type, avec les seuls articles CVO.
        ''' </summary>
        Public Function CreateTypeCotisationPourTransfertAtm() As Boolean
            ' Looks up the ATMRU type with the same campaign, species, departement and sub-type,
            ' going through the shared cache. If one exists, it returns True and creates nothing.
            If Load(Campagne, CodeEspece, "ATMRU", DepartementSelection, SousTypeCotisation) IsNot Nothing Then Return True
            ' Copies the settings that identify and select the type. Settings not listed, such as
            ' the bovine bounds and the feature flags, keep their defaults in the new type.
            Dim t As New TypeCotisation With {
                .Campagne = Campagne, .CodeEspece = CodeEspece, .CodeOrganisme = "ATMRU", .Libelle = Libelle & " (ATM)",
                .CompatibleEdition = CompatibleEdition, .ModeSelection = ModeSelection, .DepartementSelection = DepartementSelection,
                .SousTypeCotisation = SousTypeCotisation, .CodeOrganismePrestation = CodeOrganismePrestation, .CodePrestation = CodePrestation}
            ' ModeDecompteEstCvo is true when ModeDecompte starts with "CVO_". Articles of any
            ' other mode, including FIXE and NBBOV, are left out.
            For Each a In Articles.Where(Function(x) x.ModeDecompteEstCvo)
                ' t has IdTypeCotisation 0, so t.Articles starts as an empty collection without a
                ' query. Copier leaves CodeTypeCotisation and Rang unset; t.SaveToDatabase fills
                ' the link with the new id and gives Added articles their position.
                t.Articles.Add(a.Copier())
            Next
            ' Saves the new type and its copied articles in one transaction. The result is that
            ' save's outcome.
            Return t.SaveToDatabase()
        End Function

    End Class

    Partial Public Class TypeCotisationCollection

        ''' <summary>
        ''' Returns a new empty collection on each call; nothing is shared between the returned
        ''' instances.
        ''' </summary>
        Public Shared Function NewInstance() As TypeCotisationCollection
            Return New TypeCotisationCollection
        End Function

    End Class

End Namespace
