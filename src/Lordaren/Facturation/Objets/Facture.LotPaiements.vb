Imports GallaTor.Data
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Une facture dans un lot de paiements : son rattachement, son rang dans le lot, ce que la composition du lot en affiche.</summary>
    Partial Public Class Facture

        Private _OrdreLotPaiements As Short?

        ''' <summary>Le rang de la facture dans son lot de paiements (1 à n).</summary>
        <Column("OrdreLotPaiements")>
        Public Property OrdreLotPaiements As Short?
            Get
                Return _OrdreLotPaiements
            End Get
            Set(value As Short?)
                SetValue(_OrdreLotPaiements, value)
            End Set
        End Property

        ''' <summary>Une facture réglée à la commande (type R) : un reçu.</summary>
        Public ReadOnly Property EstRecu As Boolean
            Get
                Return TypeFacture = "R"
            End Get
        End Property

        Public ReadOnly Property CodeCategoriePrestation As String
            Get
                Return Prestation?.CodeCategorie
            End Get
        End Property

        ''' <summary>
        ''' Rattache la facture au lot, au rang donné ; refusé (False) pour un lot non enregistré ou validé, ou une facture
        ''' déjà dans un autre lot ou annulée.
        ''' </summary>
        Public Function RattacherLotPaiements(lot As LotPaiements, ordre As Short) As Boolean
            If lot Is Nothing OrElse lot.IdLotPaiements <= 0 OrElse lot.HasValidation OrElse Annule Then Return False
            If HasLotPaiements AndAlso CodeLotPaiements.Value <> lot.IdLotPaiements Then Return False
            CodeLotPaiements = lot.IdLotPaiements
            OrdreLotPaiements = ordre
            Return True
        End Function

        ''' <summary>Détache la facture de son lot ; refusé (False) hors lot ou quand le lot est validé.</summary>
        Public Function OterRattachementLotPaiements() As Boolean
            If Not HasLotPaiements Then Return False
            Dim lot = LotPaiements.Load(CodeLotPaiements.Value)
            If lot IsNot Nothing AndAlso lot.HasValidation Then Return False
            CodeLotPaiements = Nothing
            OrdreLotPaiements = Nothing
            Return True
        End Function

    End Class

    Partial Public Class FactureCollection

        ''' <summary>Retirer une facture de la liste la supprime aussi de la base (vrai par défaut).</summary>
        Public Property DeleteOnListRemove As Boolean = True

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim f = Item(index)
            If DeleteOnListRemove AndAlso f.DataState <> DataState.Added Then
                If Not f.Delete() OrElse Not f.SaveToDatabase() Then Return
            End If
            MyBase.RemoveItem(index)
        End Sub

        ''' <summary>L'index de la facture de cet identifiant, ou -1.</summary>
        Public Function FindObjectIndexByDatabasePrimaryKey(idFacture As Integer) As Integer
            For i = 0 To Count - 1
                If Item(i).IdFacture = idFacture Then Return i
            Next
            Return -1
        End Function

        ''' <summary>Les factures d'un lot de paiements, dans leur ordre.</summary>
        Public Shared Function LoadForLotPaiements(idLot As Integer) As FactureCollection
            Dim c As New FactureCollection
            c.FillWhere("CdLotPaiements = @lot ORDER BY OrdreLotPaiements, IdFacture", New SqlParameter("@lot", idLot))
            Return c
        End Function

        ''' <summary>
        ''' Les reçus (factures réglées à la commande) d'une année et d'une catégorie de prestations qu'un lot de paiements
        ''' peut prendre : non annulés et dans aucun lot, par tiers.
        ''' </summary>
        Public Shared Function LoadEncoursForLotPaiements(annee As Annee, categorie As CategoriePrestation, handler As DataWorkerEventHandler) As FactureCollection
            Dim c As New FactureCollection
            Using db As New DataWorker
                c.Fill(db.GetDataTable(handler, CommandType.Text,
                                       "SELECT f.* FROM dbo.FAC_FACTURE f INNER JOIN dbo.FAC_PRESTATIONS p ON p.IdPrestation = f.CdPrestation " &
                                       "WHERE f.CdOrganisme = @org AND f.Annee = @an AND p.CdCategorie = @cat AND f.TypeFacture = 'R' " &
                                       "AND f.Annule = 0 AND f.CdLotPaiements IS NULL ORDER BY f.NumTiers, f.IdFacture",
                                       New SqlParameter("@org", categorie.CodeOrganisme), New SqlParameter("@an", annee.Notation2Chiffres),
                                       New SqlParameter("@cat", categorie.IdCategorie)))
            End Using
            Return c
        End Function

    End Class

End Namespace
