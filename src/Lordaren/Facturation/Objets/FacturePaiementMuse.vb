Imports GallaTor.Data
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Une facture titrée dans Muse, dont on constate le paiement du titre (ou le retire).</summary>
    Public Class FacturePaiementMuse
        Inherits Facture

        ''' <summary>Solde la facture : le titre est payé dans Muse.</summary>
        Public Sub EnregistrePaiementTitre()
            EnregistrePaiementComptable("Paiement du titre " & LibelleNumeroTitre & " constaté dans MUSE")
        End Sub

        ''' <summary>Retire le paiement du titre : la facture est de nouveau due.</summary>
        Public Sub OterPaiementTitre()
            OterPaiementsComptables()
        End Sub

        Public ReadOnly Property TitreMuseEstRecent As Boolean
            Get
                Return TitreMuse IsNot Nothing AndAlso TitreMuse.TitreRecent
            End Get
        End Property

        Public ReadOnly Property TitreMuseLettrage As String
            Get
                Return TitreMuse?.Lettrage
            End Get
        End Property

        Public ReadOnly Property TitreMuseLettrageCara As String
            Get
                Return TitreMuse?.LettrageCARA
            End Get
        End Property

        Public ReadOnly Property TitreMuseLettrageCaia As String
            Get
                Return TitreMuse?.LettrageCAIA
            End Get
        End Property

    End Class

    ''' <summary>Des factures titrées dans Muse.</summary>
    Public Class FacturePaiementMuseCollection
        Inherits BaseEntityCollection(Of FacturePaiementMuse)

        Public Sub New()
        End Sub

        Public Sub New(items As IEnumerable(Of FacturePaiementMuse))
            MyBase.New(items)
        End Sub

        Public Shared Function NewInstance() As FacturePaiementMuseCollection
            Return New FacturePaiementMuseCollection
        End Function

        Public Shared Function NewInstance(items As IEnumerable(Of FacturePaiementMuse)) As FacturePaiementMuseCollection
            Return New FacturePaiementMuseCollection(items)
        End Function

        ''' <summary>Les factures titrées, non annulées, d'un organisme et d'une année : payées (True), impayées (False) ou toutes ; par tiers.</summary>
        Public Shared Function Load(annee As Annee, org As Organisme, paye As TriState, handler As DataWorkerEventHandler) As FacturePaiementMuseCollection
            If annee Is Nothing OrElse org Is Nothing Then Return New FacturePaiementMuseCollection
            Return Charger(handler, "f.CdOrganisme = @org AND f.Annee = @an", paye,
                           New SqlParameter("@org", org.IdOrganisme), New SqlParameter("@an", annee.Notation2Chiffres))
        End Function

        ''' <summary>Les factures titrées, non annulées, des organismes d'une comptabilité : payées (True), impayées (False) ou toutes.</summary>
        Public Shared Function LoadTitres(comptabilite As Comptabilite, paye As TriState, handler As DataWorkerEventHandler) As FacturePaiementMuseCollection
            If comptabilite Is Nothing Then Return New FacturePaiementMuseCollection
            Return Charger(handler, "f.CdOrganisme IN (SELECT IdOrganisme FROM dbo.IS_ORGANISME WHERE CdComptabilite = @compta)", paye,
                           New SqlParameter("@compta", comptabilite.IdComptabilite))
        End Function

        ''' <summary>Les factures d'un titre.</summary>
        Public Shared Function LoadForTitre(idTitre As Integer) As FacturePaiementMuseCollection
            Dim c As New FacturePaiementMuseCollection
            c.FillWhere("CdMuseTitre = @t ORDER BY IdFacture", New SqlParameter("@t", idTitre))
            Return c
        End Function

        Private Shared Function Charger(handler As DataWorkerEventHandler, filtre As String, paye As TriState, ParamArray parameters As SqlParameter()) As FacturePaiementMuseCollection
            Dim c As New FacturePaiementMuseCollection
            Using db As New DataWorker
                c.Fill(db.GetDataTable(handler, CommandType.Text,
                    "SELECT f.* FROM dbo.FAC_FACTURE f WHERE " & filtre & " AND f.CdMuseTitre IS NOT NULL AND f.Annule = 0" & FiltrePaye(paye) &
                    " ORDER BY f.NumTiers, f.IdFacture", parameters))
            End Using
            Return c
        End Function

        ''' <summary>La condition sur f (FAC_FACTURE) qui garde les factures payées (True), impayées (False), ou toutes.</summary>
        Friend Shared Function FiltrePaye(paye As TriState) As String
            If paye = TriState.True Then Return " AND f.ResteAPayer <= 0"
            If paye = TriState.False Then Return " AND f.ResteAPayer > 0"
            Return String.Empty
        End Function

    End Class

End Namespace
