Imports GallaTor.Data
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.Editions
Imports GallaTor.Objets.References
Imports Lordaren.Apps.GestIpg
Imports Lordaren.Core.Data
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Editions

    ''' <summary>Les genres d'objets auxquels une édition se rattache (colonne TypeLien).</summary>
    Public NotInheritable Class TypeLienEdition

        Private Sub New()
        End Sub

        Public Const Facture As String = "FAC"
        Public Const Commande As String = "CDE"
        Public Const Tiers As String = "TIE"
        Public Const AdhesionPrelAuto As String = "ADH"

    End Class

    ''' <summary>
    ''' Une édition de l'historique : un document imprimé par un modèle pour un objet (TypeLien, ExtLinkID).
    ''' Une relance est une nouvelle édition de rang suivant, rattachée à l'édition qu'elle relance ; seule la
    ''' dernière d'une chaîne peut être relancée ou supprimée. Chaque impression (la première, puis chaque
    ''' réédition) est un suivi de l'édition.
    ''' </summary>
    <Table("dbo.FAC_EDI_HISTO", "IdEditHisto")>
    Public Class EditHistoFact
        Inherits BaseEditHisto

        Private _CodeOrganisme As String
        Private _NumeroAnnee As Integer
        Private _TypeLien As String
        Private _CodeOrigine As Integer?
        Private _TypeEdition As String = "U"
        Private _CodeReponse As String
        Private _Modele As FacturationModeleEdition
        Private _Suivis As EditSuiviFactCollection

        <Column("CdOrganisme")>
        Public Property CodeOrganisme As String
            Get
                Return _CodeOrganisme
            End Get
            Set(value As String)
                SetValue(_CodeOrganisme, value)
            End Set
        End Property

        <Column("Annee")>
        Public Property NumeroAnnee As Integer
            Get
                Return _NumeroAnnee
            End Get
            Set(value As Integer)
                SetValue(_NumeroAnnee, value)
            End Set
        End Property

        ''' <summary>Le genre de l'objet édité (<see cref="TypeLienEdition"/>).</summary>
        <Column("TypeLien")>
        Public Property TypeLien As String
            Get
                Return _TypeLien
            End Get
            Set(value As String)
                SetValue(_TypeLien, value)
            End Set
        End Property

        ''' <summary>Pour une relance, l'édition relancée.</summary>
        <Column("CdEditHistoOrigine")>
        Public Property CodeOrigine As Integer?
            Get
                Return _CodeOrigine
            End Get
            Set(value As Integer?)
                SetValue(_CodeOrigine, value)
            End Set
        End Property

        ''' <summary>"U" pour une édition unitaire, "M" pour une édition de masse.</summary>
        <Column("TypeEdition")>
        Public Property TypeEdition As String
            Get
                Return _TypeEdition
            End Get
            Set(value As String)
                SetValue(_TypeEdition, value)
            End Set
        End Property

        <Column("CdReponse")>
        Public Property CodeReponse As String
            Get
                Return _CodeReponse
            End Get
            Set(value As String)
                SetValue(_CodeReponse, value)
            End Set
        End Property

        Public ReadOnly Property Annee As Annee
            Get
                Return New Annee(_NumeroAnnee)
            End Get
        End Property

        ''' <summary>Le modèle qui a imprimé le document.</summary>
        Public ReadOnly Property Modele As FacturationModeleEdition
            Get
                If _Modele Is Nothing OrElse _Modele.Code <> CodeModele Then _Modele = FacturationModeleEdition.GetModele(CodeModele)
                Return _Modele
            End Get
        End Property

        ''' <summary>Les impressions du document, de la première à la dernière.</summary>
        Public ReadOnly Property Suivis As EditSuiviFactCollection
            Get
                If _Suivis Is Nothing Then _Suivis = If(Id = 0, New EditSuiviFactCollection, EditSuiviFactCollection.Load(Id))
                Return _Suivis
            End Get
        End Property

        ''' <summary>La dernière impression du document.</summary>
        Public ReadOnly Property DernierSuivi As EditSuiviFact
            Get
                Return Suivis.LastOrDefault
            End Get
        End Property

#Region "Règles"

        ''' <summary>Vrai si aucune relance n'a été faite de cette édition : elle est la dernière de sa chaîne.</summary>
        Public ReadOnly Property EstDernierRang As Boolean
            Get
                If Id = 0 Then Return True
                Using db = NewLordarenDataWorker.NewInstance
                    Return CLng(db.ExecuteScalar(CommandType.Text, "SELECT COUNT(*) FROM dbo.FAC_EDI_HISTO WHERE CdEditHistoOrigine = @id", New SqlParameter("@id", Id))) = 0
                End Using
            End Get
        End Property

        ''' <summary>Vrai si une relance peut suivre cette édition : elle est enregistrée et la dernière de sa chaîne.</summary>
        Public ReadOnly Property IsAllowedAjout As Boolean
            Get
                Return Id <> 0 AndAlso EstDernierRang
            End Get
        End Property

        ''' <summary>Vrai si l'édition peut être retirée de l'historique : seule la dernière de sa chaîne le peut.</summary>
        Public ReadOnly Property IsAllowedSuppression As Boolean
            Get
                Return EstDernierRang
            End Get
        End Property

        Protected Overrides Function CanBeDeleted() As Boolean
            Return IsAllowedSuppression
        End Function

#End Region

#Region "Création"

        ''' <summary>L'édition d'un document, de rang 0, par l'utilisateur et à l'heure de l'appel ; non enregistrée.</summary>
        Public Shared Function Nouvelle(modele As FacturationModeleEdition, annee As Annee, typeLien As String, idLien As Integer, enMasse As Boolean) As EditHistoFact
            Return New EditHistoFact With {.CodeModele = modele.Code, .CodeOrganisme = modele.CodeOrganisme, .NumeroAnnee = annee.Value,
                                           .TypeLien = typeLien, .ExtLinkID = idLien, .Rang = 0, .TypeEdition = If(enMasse, "M", "U"),
                                           .DateHeureEdition = Date.Now, .UserEdition = GestIpgRuntimeSettings.LoginUtilisateur()}
        End Function

        ''' <summary>La relance de cette édition : même modèle et même objet, rang suivant ; non enregistrée.</summary>
        Public Function NouvelleRelance(enMasse As Boolean) As EditHistoFact
            Return New EditHistoFact With {.CodeModele = CodeModele, .CodeOrganisme = CodeOrganisme, .NumeroAnnee = NumeroAnnee,
                                           .TypeLien = TypeLien, .ExtLinkID = ExtLinkID, .Rang = Rang + 1, .CodeOrigine = Id,
                                           .TypeEdition = If(enMasse, "M", "U"), .DateHeureEdition = Date.Now,
                                           .UserEdition = GestIpgRuntimeSettings.LoginUtilisateur()}
        End Function

        ''' <summary>Note une impression du document (la première ou une réédition), enregistrée avec l'édition.</summary>
        Public Sub AjouterSuivi(imprimante As String, nombreCopies As Integer, estReedition As Boolean)
            Suivis.Add(New EditSuiviFact With {.DateHeureEdition = Date.Now, .UserEdition = GestIpgRuntimeSettings.LoginUtilisateur(),
                                               .Imprimante = imprimante, .NombreCopies = nombreCopies, .EstReedition = estReedition})
        End Sub

#End Region

#Region "Chargement, enregistrement"

        ''' <summary>L'édition de cet identifiant, ou Nothing.</summary>
        Public Shared Function Load(id As Integer) As EditHistoFact
            Dim h As New EditHistoFact With {.Id = id}
            h.Reload()
            Return If(h.DataState = DataState.Unchanged, h, Nothing)
        End Function

        ''' <summary>Relit l'édition ; ses impressions seront relues à la demande.</summary>
        Public Overrides Function Reload() As Boolean
            Dim ok = MyBase.Reload()
            _Suivis = Nothing
            Return ok
        End Function

        ''' <summary>Enregistre l'édition puis ses nouvelles impressions, dans une transaction (celle en cours s'il y en a une).</summary>
        Public Overrides Function SaveToDatabase() As Boolean
            If DataState = DataState.Deleted OrElse _Suivis Is Nothing OrElse Not _Suivis.ChangedItems.Any Then Return MyBase.SaveToDatabase()

            Using db = NewLordarenDataWorker.NewInstance
                Dim propre = Not DataWorker.TransactionEnCours
                Dim t = If(propre, db.BeginTransaction, Guid.Empty)
                Dim ok = MyBase.SaveToDatabase()
                If ok Then
                    For Each s In _Suivis.ChangedItems
                        s.CodeEditHisto = Id
                    Next
                    ok = _Suivis.SaveToDatabase()
                End If
                If propre Then
                    If ok Then db.CommitTransaction(t) Else db.RollbackTransaction(t)
                End If
                Return ok
            End Using
        End Function

#End Region

    End Class

    ''' <summary>Une impression d'une édition : quand, par qui, sur quelle imprimante, en combien d'exemplaires.</summary>
    <Table("dbo.FAC_EDI_SUIVI", "IdSuivi")>
    Public Class EditSuiviFact
        Inherits BaseEntity

        Private _IdSuivi As Integer
        Private _CodeEditHisto As Integer
        Private _DateHeureEdition As Date
        Private _UserEdition As String
        Private _Imprimante As String
        Private _NombreCopies As Integer
        Private _EstReedition As Boolean

        <Column("IdSuivi")>
        Public Property IdSuivi As Integer
            Get
                Return _IdSuivi
            End Get
            Set(value As Integer)
                SetValue(_IdSuivi, value)
            End Set
        End Property

        <Column("CdEditHisto")>
        Public Property CodeEditHisto As Integer
            Get
                Return _CodeEditHisto
            End Get
            Set(value As Integer)
                SetValue(_CodeEditHisto, value)
            End Set
        End Property

        <Column("DtHeEdition")>
        Public Property DateHeureEdition As Date
            Get
                Return _DateHeureEdition
            End Get
            Set(value As Date)
                SetValue(_DateHeureEdition, value)
            End Set
        End Property

        <Column("UserEdition")>
        Public Property UserEdition As String
            Get
                Return _UserEdition
            End Get
            Set(value As String)
                SetValue(_UserEdition, value)
            End Set
        End Property

        <Column("Imprimante")>
        Public Property Imprimante As String
            Get
                Return _Imprimante
            End Get
            Set(value As String)
                SetValue(_Imprimante, value)
            End Set
        End Property

        <Column("NbCopies")>
        Public Property NombreCopies As Integer
            Get
                Return _NombreCopies
            End Get
            Set(value As Integer)
                SetValue(_NombreCopies, value)
            End Set
        End Property

        <Column("EstReedition")>
        Public Property EstReedition As Boolean
            Get
                Return _EstReedition
            End Get
            Set(value As Boolean)
                SetValue(_EstReedition, value)
            End Set
        End Property

    End Class

    ''' <summary>Les impressions d'une édition.</summary>
    Public Class EditSuiviFactCollection
        Inherits BaseEntityCollection(Of EditSuiviFact)

        Public Shared Function Load(idEditHisto As Integer) As EditSuiviFactCollection
            Dim c As New EditSuiviFactCollection
            c.FillWhere("CdEditHisto = @id ORDER BY DtHeEdition, IdSuivi", New SqlParameter("@id", idEditHisto))
            Return c
        End Function

    End Class

End Namespace
