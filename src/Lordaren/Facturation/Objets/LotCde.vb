Imports System.ComponentModel
Imports GallaTor.Data
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>
    ''' Un lot de commandes d'un organisme, d'une année et d'une catégorie de prestations, numéroté dans l'année.
    ''' Une commande mise en lot n'est plus en cours ; supprimer le lot la remet en cours.
    ''' </summary>
    <Table("dbo.FAC_LOT_CDE", "IdLotCommande")>
    Public Class LotCde
        Inherits EntiteOrganisme

        ''' <summary>
        ''' -1 marks an unsaved lot; Commandes treats any id of 0 or below as a lot with no stored
        ''' commands.
        ''' </summary>
        Private _IdLotCommande As Integer = -1
        Private _CodeAnnee As String
        Private _NumeroLot As Integer
        Private _CodeCategorieLot As String
        Private _Commentaire As String
        Private _ReferenceExterne As String
        ''' <summary>
        ''' Defaults to today, so a new lot already meets the creation-date rule in ValidateRules.
        ''' </summary>
        Private _DateCreation As Date = Date.Today
        ''' <summary>
        ''' Filled on first read of Commandes and cleared by Reload and Fill, so it always matches
        ''' the row last read.
        ''' </summary>
        Private _Commandes As CommandeCollection
        ''' <summary>
        ''' Holds the state the lot had before ValidateRules made it Invalid, so it can be put back
        ''' once the errors are gone.
        ''' </summary>
        Private _EtatAvantInvalide As DataState

        ''' <summary>L'identifiant du lot ; -1 pour un lot pas encore enregistré (la liste des commandes en cours).</summary>
        <Column("IdLotCommande")>
        Public Property IdLotCommande As Integer
            Get
                Return _IdLotCommande
            End Get
            Set(value As Integer)
                SetValue(_IdLotCommande, value)
            End Set
        End Property

        <Column("CdAnnee")>
        Public Property CodeAnnee As String
            Get
                Return _CodeAnnee
            End Get
            Set(value As String)
                SetValue(_CodeAnnee, value)
            End Set
        End Property

        ''' <summary>Le numéro du lot dans l'année de l'organisme, donné au premier enregistrement.</summary>
        <Column("NumeroLot")>
        Public Property NumeroLot As Integer
            Get
                Return _NumeroLot
            End Get
            Set(value As Integer)
                SetValue(_NumeroLot, value)
            End Set
        End Property

        <Column("CdCategorieLot")>
        Public Property CodeCategorieLot As String
            Get
                Return _CodeCategorieLot
            End Get
            Set(value As String)
                SetValue(_CodeCategorieLot, value)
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

        ''' <summary>La référence du lot chez le fabricant ou le client.</summary>
        <Column("ReferenceExterne")>
        Public Property ReferenceExterne As String
            Get
                Return _ReferenceExterne
            End Get
            Set(value As String)
                SetValue(_ReferenceExterne, value)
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

        Public Property Annee As Annee
            Get
                ' An empty or missing code gives Nothing, which ValidateRules reports as a missing
                ' year; a new Annee is built on each read.
                Return If(String.IsNullOrEmpty(_CodeAnnee), Nothing, New Annee(_CodeAnnee))
            End Get
            Set(value As Annee)
                ' Setting Nothing clears the code, which ValidateRules then reports as a missing
                ' year.
                CodeAnnee = value?.Notation2Chiffres
            End Set
        End Property

        <Browsable(False)>
        Public Property CategorieLot As CategoriePrestation
            Get
                ' Nothing when there is no category code or no organisme; otherwise the category
                ' is looked up through Lie under the key "Categorie" and the current code.
                Return If(_CodeCategorieLot Is Nothing OrElse Organisme Is Nothing, Nothing,
                          Lie("Categorie", _CodeCategorieLot, Function() CategoriePrestation.GetCategoriePrestation(Organisme, _CodeCategorieLot)))
            End Get
            Set(value As CategoriePrestation)
                CodeCategorieLot = value?.IdCategorie
            End Set
        End Property

        ''' <summary>Les commandes du lot ; celles d'un lot enregistré sont lues à la première demande.</summary>
        <Browsable(False)>
        Public ReadOnly Property Commandes As CommandeCollection
            Get
                If _Commandes Is Nothing Then
                    ' An unsaved lot starts with an empty collection; a saved one reads its
                    ' commands by lot id. DeleteOnListRemove is switched off on either collection.
                    _Commandes = If(_IdLotCommande <= 0, CommandeCollection.NewInstance, CommandeCollection.LoadForLot(_IdLotCommande))
                    _Commandes.DeleteOnListRemove = False
                End If
                Return _Commandes
            End Get
        End Property

        Public ReadOnly Property NombreCommandes As Integer
            Get
                ' Reading the count loads the commands if they were not loaded yet.
                Return Commandes.Count
            End Get
        End Property

        Public ReadOnly Property LibelleCategorieLot As String
            Get
                Return CategorieLot?.LibelleCategorie
            End Get
        End Property

        Public ReadOnly Property LibelleNumeroLot As String
            Get
                ' Padded to four digits: 3 gives "0003", and 12345 keeps all five digits.
                Return _NumeroLot.ToString("0000", Globalization.CultureInfo.InvariantCulture)
            End Get
        End Property

        ''' <summary>Le numéro complet : organisme, année et numéro ("CARAE-24-0003").</summary>
        Public ReadOnly Property LibelleNumeroLotComplet As String
            Get
                ' With year "24" and lot 3, the year and number parts give "24-0003"; an empty
                ' year leaves "--0003" after the organisme code.
                Return CodeOrganisme & "-" & _CodeAnnee & "-" & LibelleNumeroLot
            End Get
        End Property

        ''' <summary>Un lot qui enfreint ses règles passe à l'état Invalid (et ne s'enregistre pas) ; corrigé, il retrouve son état.</summary>
        Protected Overrides Sub ValidateRules(errors As List(Of String))
            ' The base rules run first; their errors are kept and count toward the Invalid state
            ' below.
            MyBase.ValidateRules(errors)
            If Annee Is Nothing Then errors.Add("L'année du lot est obligatoire.")
            If String.IsNullOrEmpty(_CodeCategorieLot) Then errors.Add("La catégorie du lot est obligatoire.")
            If _DateCreation = Nothing Then errors.Add("La date de création du lot est obligatoire.")
            If errors.Count > 0 Then
                ' The guard keeps the first saved state: validating twice while still invalid
                ' would otherwise store Invalid as the state to return to.
                If DataState <> DataState.Invalid Then _EtatAvantInvalide = DataState
                DataState = DataState.Invalid
            ElseIf DataState = DataState.Invalid Then
                DataState = _EtatAvantInvalide
            End If
        End Sub

        ''' <summary>
        ''' Enregistre le lot (numéroté à la suite des lots de l'année au premier enregistrement) et y rattache ses
        ''' commandes, dans une même transaction ; supprimé, ses commandes redeviennent en cours.
        ''' </summary>
        Public Overrides Function SaveToDatabase() As Boolean
            ' The arguments give the table, the number and year columns, the year, the current
            ' number and its setter, and the id. The UPDATE frees the commands that point to this
            ' lot, and RattacherCommandes is the step that runs after the lot row is written.
            Return EnregistrerNumeroteDansAnnee("dbo.FAC_LOT_CDE", "NumeroLot", "CdAnnee", _CodeAnnee, _NumeroLot, Sub(n) NumeroLot = n, _IdLotCommande,
                                                "UPDATE dbo.FAC_CDE_COMMANDE SET CdLotCommandes = NULL WHERE CdLotCommandes = @id",
                                                AddressOf RattacherCommandes)
        End Function

        Private Function RattacherCommandes() As Boolean
            ' A deleted lot, or one whose commands were never read, has nothing to attach, and
            ' this counts as success.
            If DataState = DataState.Deleted OrElse _Commandes Is Nothing Then Return True
            ' Only commands that already have a database id (above 0) are included in the UPDATE.
            Dim ids = _Commandes.Where(Function(c) c.IdCommande > 0).Select(Function(c) c.IdCommande).ToArray
            Using db As New DataWorker
                Dim r = db.ExecuteNonQuery(CommandType.Text, "UPDATE dbo.FAC_CDE_COMMANDE SET CdLotCommandes = @lot WHERE IdCommande = ANY(@ids)",
                                           New SqlParameter("@lot", _IdLotCommande), New SqlParameter("@ids", ids))
                ' On failure the exception is kept in LastError, and False is returned so the save
                ' as a whole reports failure.
                If Not r.Success Then
                    LastError = r.Exception
                    Return False
                End If
            End Using
            For Each c In _Commandes
                ' The in-memory commands are given the lot id to match the UPDATE. The assignment
                ' is bracketed by the lock and unlock pair, using the id the lock returns.
                Dim id = c.LockDataStateValue
                c.CodeLotCommandes = _IdLotCommande
                c.UnlockDataStateValue(id)
            Next
            Return True
        End Function

        Public Overrides Function Reload() As Boolean
            Dim ok = MyBase.Reload()
            ' Drops the commands so the next read of Commandes loads them again for the reloaded
            ' lot.
            _Commandes = Nothing
            Return ok
        End Function

        Public Overrides Sub Fill(row As DataRow)
            MyBase.Fill(row)
            ' A newly filled row may be a different lot, so any commands read before are dropped.
            _Commandes = Nothing
        End Sub

        ''' <summary>Une copie du lot (les commandes déjà lues sont partagées).</summary>
        Public Shadows Function Copy() As LotCde
            ' Shadows returns the copy typed as LotCde; callers that hold a base type get the base
            ' Copy.
            Return DirectCast(MyBase.Copy(), LotCde)
        End Function

        ''' <summary>Le lot de cet identifiant, ou Nothing.</summary>
        Public Shared Function Load(idLot As Integer) As LotCde
            Dim c As New LotCdeCollection
            c.FillWhere("IdLotCommande = @id", New SqlParameter("@id", idLot))
            ' Nothing when no row has this id.
            Return c.FirstOrDefault
        End Function

    End Class

    ''' <summary>Une liste de lots de commandes.</summary>
    Public Class LotCdeCollection
        Inherits BaseEntityCollection(Of LotCde)

        Public Sub New()
        End Sub

        Public Sub New(items As IEnumerable(Of LotCde))
            MyBase.New(items)
        End Sub

        Public Shared Function NewInstance() As LotCdeCollection
            Return New LotCdeCollection
        End Function

        Public Shared Function NewInstance(items As IEnumerable(Of LotCde)) As LotCdeCollection
            Return New LotCdeCollection(items)
        End Function

        ''' <summary>Les lots d'un organisme et d'une année.</summary>
        Public Shared Function Load(org As Organisme, annee As Annee, handler As DataWorkerEventHandler) As LotCdeCollection
            Dim c As New LotCdeCollection
            Using db As New DataWorker
                ' Lots are listed in number order within the organisme and year.
                c.Fill(db.GetDataTable(handler, CommandType.Text, "SELECT * FROM dbo.FAC_LOT_CDE WHERE CdOrganisme = @org AND CdAnnee = @an ORDER BY NumeroLot",
                                       New SqlParameter("@org", org.IdOrganisme), New SqlParameter("@an", annee.Notation2Chiffres)))
            End Using
            Return c
        End Function

    End Class

End Namespace
