Imports GallaTor.Data
Imports GallaTor.Objets.Core
Imports Lordaren.ComptaMuse.Objets
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>
    ''' Un titre tel que Muse le tient : son client Muse, sa synchronisation, sa relance, ses factures, et les restes
    ''' que le fichier des restes de Muse donne pour lui ; ce qu'il faut en faire (DeterminerAction) et le faire
    ''' (AppliquerAction).
    ''' </summary>
    Partial Public Class TitreMuse
        Inherits TitreFacture

        ''' <summary>Un titre daté de moins de jours que cela n'est pas encore dans le fichier des restes : Muse l'enregistre d'abord.</summary>
        Public Const JoursTitreRecent As Integer = 7

        Private _IndicateurSynchroMuse As IndicateurSynchroTitreMuse
        Private _NatureTiers As String
        Private _CodeTiers As String
        Private _DateDerniereRelance As Date
        Private _NiveauRelance As Integer
        Private _Restes As ResteMuseCollection
        Private _Factures As FacturePaiementMuseCollection
        Private _CodeAction As ActionTitreMuse

        <Column("IndicateurSynchroMuse")>
        Public Property IndicateurSynchroMuse As IndicateurSynchroTitreMuse
            Get
                Return _IndicateurSynchroMuse
            End Get
            Set(value As IndicateurSynchroTitreMuse)
                SetValue(_IndicateurSynchroMuse, value)
            End Set
        End Property

        ''' <summary>La nature du client Muse du titre.</summary>
        <Column("NatureTiers")>
        Public Property NatureTiers As String
            Get
                Return _NatureTiers
            End Get
            Set(value As String)
                SetValue(_NatureTiers, value)
            End Set
        End Property

        ''' <summary>Le code du client Muse du titre.</summary>
        <Column("CodeTiers")>
        Public Property CodeTiers As String
            Get
                Return _CodeTiers
            End Get
            Set(value As String)
                SetValue(_CodeTiers, value)
            End Set
        End Property

        <Column("DtDerniereRelance")>
        Public Property DateDerniereRelance As Date
            Get
                Return _DateDerniereRelance
            End Get
            Set(value As Date)
                SetValue(_DateDerniereRelance, value)
            End Set
        End Property

        ''' <summary>Le nombre de relances lancées (0 : aucune).</summary>
        <Column("NiveauRelance")>
        Public Property NiveauRelance As Integer
            Get
                Return _NiveauRelance
            End Get
            Set(value As Integer)
                SetValue(_NiveauRelance, value)
            End Set
        End Property

#Region "Lettrage"

        ''' <summary>La comptabilité du titre : celle de son organisme.</summary>
        Public ReadOnly Property CodeComptabilite As String
            Get
                Return Organisme?.CodeComptabilite
            End Get
        End Property

        ''' <summary>Le lettrage du titre dans sa propre comptabilité.</summary>
        Public ReadOnly Property Lettrage As String
            Get
                Return ResteMuse.FormaterLettrage(CodeAnneeTitre, NumeroTitre)
            End Get
        End Property

        ''' <summary>Le lettrage du titre dans la comptabilité CARA, qui tient aussi les titres des autres comptabilités (précédés de leur code).</summary>
        Public ReadOnly Property LettrageCARA As String
            Get
                Return LettrageRegroupe("CAR")
            End Get
        End Property

        ''' <summary>Le lettrage du titre dans la comptabilité CAIA, qui tient aussi les titres des autres comptabilités (précédés de leur code).</summary>
        Public ReadOnly Property LettrageCAIA As String
            Get
                Return LettrageRegroupe("CAI")
            End Get
        End Property

        Private Function LettrageRegroupe(comptabiliteRegroupante As String) As String
            Dim compta = CodeComptabilite
            Return ResteMuse.FormaterLettrage(CodeAnneeTitre, NumeroTitre, If(compta = comptabiliteRegroupante, Nothing, compta))
        End Function

#End Region

#Region "Etat"

        ''' <summary>Vrai pour un titre que Muse n'a pas encore pu mettre dans le fichier des restes.</summary>
        Public ReadOnly Property TitreRecent As Boolean
            Get
                Return DateTitre > Date.Today.AddDays(-JoursTitreRecent)
            End Get
        End Property

        ''' <summary>Les restes du titre.</summary>
        Public ReadOnly Property Restes As ResteMuseCollection
            Get
                If _Restes Is Nothing Then _Restes = If(IdMuseTitre = 0, ResteMuseCollection.NewInstance, ResteMuseCollection.Load(IdMuseTitre))
                Return _Restes
            End Get
        End Property

        ''' <summary>Les factures du titre.</summary>
        Public ReadOnly Property Factures As FacturePaiementMuseCollection
            Get
                If _Factures Is Nothing Then _Factures = FacturePaiementMuseCollection.LoadForTitre(IdMuseTitre)
                Return _Factures
            End Get
        End Property

        Public ReadOnly Property HasMultipleFactures As Boolean
            Get
                Return Factures.Count > 1
            End Get
        End Property

        Public ReadOnly Property FirstFactureNumeroCheptel As String
            Get
                Return Factures.FirstOrDefault?.NumeroCheptel
            End Get
        End Property

        Public ReadOnly Property FirstFactureDenominationTiers As String
            Get
                Return Factures.FirstOrDefault?.DenominationTiers
            End Get
        End Property

        Public ReadOnly Property FirstFactureLibelleTypePrestation As String
            Get
                Return Factures.FirstOrDefault?.LibelleTypePrestation
            End Get
        End Property

        Public ReadOnly Property MontantTtc As Decimal
            Get
                Return TotalTtc
            End Get
        End Property

        Public ReadOnly Property LibelleTypeFacture As String
            Get
                Return References.Libelle("FATYFA", TypeFacture)
            End Get
        End Property

        Public ReadOnly Property LibelleNiveauRelance As String
            Get
                Return If(_NiveauRelance = 0, Nothing, "Relance n°" & _NiveauRelance)
            End Get
        End Property

        ''' <summary>Ce que DeterminerAction a décidé.</summary>
        Public ReadOnly Property CodeAction As ActionTitreMuse
            Get
                Return _CodeAction
            End Get
        End Property

        Public ReadOnly Property LibelleAction As String
            Get
                Select Case _CodeAction
                    Case ActionTitreMuse.SoldeeTotalement
                        Return "Titre soldé"
                    Case ActionTitreMuse.RelanceEnAttente
                        Return "Impayé : relance à lancer"
                    Case ActionTitreMuse.RelanceDejaLancee
                        Return "Impayé : relance déjà lancée"
                    Case Else
                        Return Nothing
                End Select
            End Get
        End Property

#End Region

#Region "Règles"

        ''' <summary>Le titre sera à renvoyer à Muse.</summary>
        Public Sub ReinitSynchroMuse()
            IndicateurSynchroMuse = IndicateurSynchroTitreMuse.NonSynchroMuse
        End Sub

        ''' <summary>Prend le client Muse du reste.</summary>
        Public Sub MajTiersFromReste(reste As ResteMuse)
            ArgumentNullException.ThrowIfNull(reste, NameOf(reste))
            NatureTiers = reste.MuseNatureTiers
            CodeTiers = reste.MuseCodeTiers
        End Sub

        ''' <summary>Oublie les restes déjà gardés : ceux du fichier lu les remplacent.</summary>
        Public Sub NettoyerRestes()
            For Each r In Restes.ToList
                If r.DataState = DataState.Added Then Restes.Remove(r) Else r.Delete()
            Next
        End Sub

        ''' <summary>Ajoute au titre un reste du fichier.</summary>
        Public Sub IntegrerReste(reste As ResteMuse)
            ArgumentNullException.ThrowIfNull(reste, NameOf(reste))
            reste.CodeTitre = IdMuseTitre
            Restes.Add(reste)
        End Sub

        ''' <summary>
        ''' Compare les restes intégrés au titre tel qu'il est : sans reste, un titre encore dû ou une facture encore
        ''' impayée est soldé ; avec des restes, un titre dont le dû change ou dont aucune facture n'est plus impayée
        ''' est impayé, à relancer s'il ne l'a jamais été ; sinon rien.
        ''' </summary>
        Public Sub DeterminerAction()
            Dim du = Restes.MontantTotal
            Dim factureImpayee = Factures.Any(Function(f) f.RestePayer > 0)
            If du = 0 Then
                _CodeAction = If(ResteAPayer <> 0 OrElse factureImpayee, ActionTitreMuse.SoldeeTotalement, ActionTitreMuse.Aucune)
            ElseIf du <> ResteAPayer OrElse Not factureImpayee Then
                _CodeAction = If(_NiveauRelance = 0, ActionTitreMuse.RelanceEnAttente, ActionTitreMuse.RelanceDejaLancee)
            Else
                _CodeAction = ActionTitreMuse.Aucune
            End If
        End Sub

        ''' <summary>
        ''' Fait ce que DeterminerAction a décidé : un titre soldé ne doit plus rien et ses factures sont payées ; un titre
        ''' impayé doit ses restes, ses factures perdent les paiements constatés, et sa première relance est lancée.
        ''' Faux s'il n'y a rien à faire.
        ''' </summary>
        Public Function AppliquerAction() As Boolean
            Select Case _CodeAction
                Case ActionTitreMuse.SoldeeTotalement
                    ResteAPayer = 0
                    For Each f In Factures
                        f.EnregistrePaiementTitre()
                    Next
                Case ActionTitreMuse.RelanceEnAttente, ActionTitreMuse.RelanceDejaLancee
                    ResteAPayer = Restes.MontantTotal
                    For Each f In Factures
                        f.OterPaiementTitre()
                    Next
                    If _CodeAction = ActionTitreMuse.RelanceEnAttente Then
                        NiveauRelance = 1
                        DateDerniereRelance = Date.Today
                    End If
                Case Else
                    Return False
            End Select
            Return True
        End Function

#End Region

#Region "Persistance"

        ''' <summary>Enregistre le titre, ses restes et ses factures, dans une même transaction.</summary>
        Public Overrides Function SaveToDatabase() As Boolean
            Return Transaction.Executer(
                Function()
                    If Not MyBase.SaveToDatabase() Then Return False
                    If _Restes IsNot Nothing AndAlso Not _Restes.SaveToDatabase() Then Return False
                    Return _Factures Is Nothing OrElse _Factures.SaveToDatabase()
                End Function)
        End Function

        Public Overrides Function Reload() As Boolean
            Dim ok = MyBase.Reload()
            _Restes = Nothing
            _Factures = Nothing
            Return ok
        End Function

        ''' <summary>Le titre part sans restes gardés.</summary>
        Friend Sub OublierRestes()
            _Restes = ResteMuseCollection.NewInstance
        End Sub

        ''' <summary>Le titre que nomme le lettrage d'un reste, dans la comptabilité du reste ; Nothing s'il n'y en a pas.</summary>
        Public Overloads Shared Function Load(reste As ResteMuse) As TitreMuse
            ArgumentNullException.ThrowIfNull(reste, NameOf(reste))
            If reste.NumeroTitre = 0 OrElse reste.Comptabilite Is Nothing Then Return Nothing
            Return TitreMuseCollection.Charger("t.AnneeTitre = @an AND t.NumeroTitre = @num", reste.Comptabilite,
                                               New SqlParameter("@an", reste.AnneeTitre), New SqlParameter("@num", reste.NumeroTitre)).FirstOrDefault
        End Function

        ''' <summary>Le titre de cet identifiant, ou Nothing.</summary>
        Public Overloads Shared Function Load(idTitre As Integer) As TitreMuse
            Dim c As New TitreMuseCollection
            c.FillWhere("IdMuseTitre = @id", New SqlParameter("@id", idTitre))
            Return c.FirstOrDefault
        End Function

#End Region

    End Class

    ''' <summary>Des titres Muse.</summary>
    Public Class TitreMuseCollection
        Inherits BaseEntityCollection(Of TitreMuse)

        Public Sub New()
        End Sub

        Public Sub New(items As IEnumerable(Of TitreMuse))
            MyBase.New(items)
        End Sub

        Public Shared Function NewInstance() As TitreMuseCollection
            Return New TitreMuseCollection
        End Function

        Public Shared Function NewInstance(items As IEnumerable(Of TitreMuse)) As TitreMuseCollection
            Return New TitreMuseCollection(items)
        End Function

        ''' <summary>
        ''' Les titres des organismes d'une comptabilité : avec un reste à payer (True), soldés (False) ou tous ; sans
        ''' <paramref name="avecRestes"/>, leurs restes gardés ne sont pas lus (ils n'en ont aucun).
        ''' </summary>
        Public Shared Function Load(comptabilite As Comptabilite, avecRestes As Boolean, nonSoldes As TriState) As TitreMuseCollection
            Dim filtre = "TRUE"
            If nonSoldes = TriState.True Then filtre = "t.ResteAPayer <> 0"
            If nonSoldes = TriState.False Then filtre = "t.ResteAPayer = 0"
            Dim c = Charger(filtre, comptabilite)
            If Not avecRestes Then
                For Each t In c
                    t.OublierRestes()
                Next
            End If
            Return c
        End Function

        ''' <summary>Les titres des organismes de la comptabilité que le filtre (sur t, FAC_MUSE_TITRE) garde, par lettrage.</summary>
        Friend Shared Function Charger(filtre As String, comptabilite As Comptabilite, ParamArray parameters As SqlParameter()) As TitreMuseCollection
            Dim c As New TitreMuseCollection
            If comptabilite Is Nothing Then Return c
            Using db As New DataWorker
                c.Fill(db.GetDataTable(CommandType.Text,
                    "SELECT t.* FROM dbo.FAC_MUSE_TITRE t INNER JOIN dbo.IS_ORGANISME o ON o.IdOrganisme = t.CdOrganisme " &
                    "WHERE o.CdComptabilite = @compta AND " & filtre & " ORDER BY t.AnneeTitre, t.NumeroTitre",
                    parameters.Concat({New SqlParameter("@compta", comptabilite.IdComptabilite)}).ToArray))
            End Using
            Return c
        End Function

    End Class

End Namespace
