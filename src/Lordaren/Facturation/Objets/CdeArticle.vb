Imports System.ComponentModel
Imports GallaTor.Objets.Core
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Une ligne d'une commande : un tarif d'article, une quantité, une remise et des observations.</summary>
    <Table("dbo.FAC_CDE_ARTICLE", "IdCdeArticle")>
    Partial Public Class CdeArticle
        Inherits BaseEntity

        Private _IdCdeArticle As Integer
        Private _CodeCommande As Integer
        Private _CodeTarifArticle As Integer
        Private _RangGroupe As Integer
        Private _RangArticle As Integer
        Private _NombreElement As Decimal
        Private _TauxRemise As Decimal
        Private _Observations As String
        Private _TarifArticle As TarifArticle
        Private _EtatAvantSuppression As DataState

        <Column("IdCdeArticle")>
        Public Property IdCdeArticle As Integer
            Get
                Return _IdCdeArticle
            End Get
            Set(value As Integer)
                SetValue(_IdCdeArticle, value)
            End Set
        End Property

        ''' <summary>La commande de la ligne ; -1 tant que la commande n'est pas enregistrée.</summary>
        <Column("CdCommande")>
        Public Property CodeCommande As Integer
            Get
                Return _CodeCommande
            End Get
            Set(value As Integer)
                SetValue(_CodeCommande, value)
            End Set
        End Property

        <Column("CdTarifArticle")>
        Public Property CodeTarifArticle As Integer
            Get
                Return _CodeTarifArticle
            End Get
            Set(value As Integer)
                If value <> _CodeTarifArticle Then _TarifArticle = Nothing
                SetValue(_CodeTarifArticle, value)
            End Set
        End Property

        ''' <summary>Le rang du groupe du bon de commande où la ligne s'affiche.</summary>
        <Column("RangGroupe")>
        Public Property RangGroupe As Integer
            Get
                Return _RangGroupe
            End Get
            Set(value As Integer)
                SetValue(_RangGroupe, value)
            End Set
        End Property

        ''' <summary>Le rang de l'article dans son groupe.</summary>
        <Column("RangArticle")>
        Public Property RangArticle As Integer
            Get
                Return _RangArticle
            End Get
            Set(value As Integer)
                SetValue(_RangArticle, value)
            End Set
        End Property

        ''' <summary>La quantité ; une ligne supprimée faute de quantité (à un enregistrement refusé) revient quand elle en a une.</summary>
        <Column("NombreElement")>
        Public Property NombreElement As Decimal
            Get
                Return _NombreElement
            End Get
            Set(value As Decimal)
                If value <> 0 Then Undelete()
                SetValue(_NombreElement, value)
            End Set
        End Property

        ''' <summary>Le taux de remise de la ligne (0,05 pour 5 %).</summary>
        <Column("TauxRemise")>
        Public Property TauxRemise As Decimal
            Get
                Return _TauxRemise
            End Get
            Set(value As Decimal)
                SetValue(_TauxRemise, value)
            End Set
        End Property

        <Column("Observations")>
        Public Property Observations As String
            Get
                Return _Observations
            End Get
            Set(value As String)
                SetValue(_Observations, If(String.IsNullOrEmpty(value), Nothing, value))
            End Set
        End Property

        ''' <summary>Le tarif de la ligne, lu à la première demande.</summary>
        <Browsable(False)>
        Public Property TarifArticle As TarifArticle
            Get
                If _TarifArticle Is Nothing AndAlso _CodeTarifArticle <> 0 Then _TarifArticle = LireTarif(_CodeTarifArticle)
                Return _TarifArticle
            End Get
            Set(value As TarifArticle)
                CodeTarifArticle = If(value Is Nothing, 0, value.IdTarifArticle)
                _TarifArticle = value
            End Set
        End Property

        ''' <summary>Le suffixe des noms des contrôles de la ligne dans l'écran de saisie : "_groupe_article".</summary>
        Public ReadOnly Property RangControleSuffix As String
            Get
                Return BonArticleSuffix(_RangGroupe, _RangArticle)
            End Get
        End Property

        Friend Shared Function BonArticleSuffix(rangGroupe As Integer, rangArticle As Integer) As String
            Return "_" & rangGroupe.ToString(Globalization.CultureInfo.InvariantCulture) & "_" & rangArticle.ToString(Globalization.CultureInfo.InvariantCulture)
        End Function

        Public ReadOnly Property TarifArticleLibelle As String
            Get
                Return TarifArticle?.Libelle
            End Get
        End Property

        Public ReadOnly Property TarifArticleRemisable As Boolean
            Get
                Return TarifArticle IsNot Nothing AndAlso TarifArticle.Remisable
            End Get
        End Property

        Public ReadOnly Property TarifArticleTauxTva As Decimal
            Get
                Return If(TarifArticle?.TauxTva, 0D)
            End Get
        End Property

        ''' <summary>Le prix unitaire HT du tarif, avant remise.</summary>
        Public ReadOnly Property MontantUnitBrutHT As Decimal
            Get
                Return If(TarifArticle?.MontantUnitHT, 0D)
            End Get
        End Property

        ''' <summary>Le prix unitaire HT après remise, au millième.</summary>
        Public ReadOnly Property MontantUnitTotalHT As Decimal
            Get
                Return Math.Round(MontantUnitBrutHT * (1D - _TauxRemise), 3, MidpointRounding.AwayFromZero)
            End Get
        End Property

        ''' <summary>Les montants de la ligne : quantité par prix unitaire remisé, TVA du secteur du tarif.</summary>
        Public ReadOnly Property Net As Montants
            Get
                Return Montants.Calculer(_NombreElement, MontantUnitTotalHT, TarifArticleTauxTva)
            End Get
        End Property

        Public ReadOnly Property NetHT As Decimal
            Get
                Return Net.HT
            End Get
        End Property

        Public ReadOnly Property NetTva As Decimal
            Get
                Return Net.Tva
            End Get
        End Property

        Public ReadOnly Property NetTtc As Decimal
            Get
                Return Net.TTC
            End Get
        End Property

        ''' <summary>Le tarif de cet identifiant, ou Nothing.</summary>
        Friend Shared Function LireTarif(id As Integer) As TarifArticle
            Dim c As New TarifArticleCollection
            c.FillWhere("IdTarifArticle = @id", New SqlParameter("@id", id))
            Return c.FirstOrDefault
        End Function

        Public Overrides Sub Fill(row As DataRow)
            MyBase.Fill(row)
            _TarifArticle = Nothing
        End Sub

        ''' <summary>Une ligne supprimée avant l'enregistrement revient à son état d'avant.</summary>
        Public Sub Undelete()
            If DataState = DataState.Deleted Then DataState = _EtatAvantSuppression
        End Sub

        Protected Overrides Function CanBeDeleted() As Boolean
            If DataState <> DataState.Deleted Then _EtatAvantSuppression = DataState
            Return True
        End Function

    End Class

    ''' <summary>Les lignes d'une commande.</summary>
    Public Class CdeArticleCollection
        Inherits BaseEntityCollection(Of CdeArticle)

        Private ReadOnly _Verrous As New HashSet(Of Guid)

        Public Shared Function NewInstance() As CdeArticleCollection
            Return New CdeArticleCollection
        End Function

        ''' <summary>Les lignes d'une commande, par groupe et rang.</summary>
        Public Shared Function Load(idCommande As Integer) As CdeArticleCollection
            Dim c As New CdeArticleCollection
            c.FillWhere("CdCommande = @cde ORDER BY RangGroupe, RangArticle, IdCdeArticle", New SqlParameter("@cde", idCommande))
            Return c
        End Function

        ''' <summary>Les lignes qui ne sont pas supprimées.</summary>
        Public ReadOnly Property ActiveItems As List(Of CdeArticle)
            Get
                Return Me.Where(Function(a) a.DataState <> DataState.Deleted).ToList
            End Get
        End Property

        ''' <summary>La ligne de cet ObjectId (texte ou Guid), ou Nothing ; activesSeulement : sans les lignes supprimées.</summary>
        Public Function FindObjectByGuid(id As String, activesSeulement As Boolean) As CdeArticle
            Dim g As Guid
            If Not Guid.TryParse(id, g) Then Return Nothing
            Return Me.FirstOrDefault(Function(a) a.ObjectId = g AndAlso (Not activesSeulement OrElse a.DataState <> DataState.Deleted))
        End Function

        ''' <summary>Retire les lignes sans quantité qui ne sont pas enregistrées.</summary>
        Public Sub ClearUselessObjects()
            For Each a In Me.Where(Function(x) x.NombreElement = 0 AndAlso x.DataState = DataState.Added).ToList
                Remove(a)
            Next
        End Sub

        ''' <summary>Suspend les avis de changement de la liste jusqu'à UnlockListChangedEvent avec le même jeton.</summary>
        Public Function LockListChangedEvent() As Guid
            Dim id = Guid.NewGuid
            _Verrous.Add(id)
            RaiseListChangedEvents = False
            Return id
        End Function

        Public Sub UnlockListChangedEvent(id As Guid)
            _Verrous.Remove(id)
            If _Verrous.Count = 0 Then
                RaiseListChangedEvents = True
                ResetBindings()
            End If
        End Sub

        ''' <summary>Une copie de la liste, chaque ligne copiée.</summary>
        Public Function Copy() As CdeArticleCollection
            Dim c As New CdeArticleCollection
            For Each a In Me
                c.Add(DirectCast(a.Copy, CdeArticle))
            Next
            Return c
        End Function

    End Class

End Namespace
