Imports GallaTor.Data
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Une facture Octagri, dont Qualiac constate le paiement (ou dont on le retire).</summary>
    Public Class FacturePaiementOctagri
        Inherits Facture

        ''' <summary>La clé de la commande Octagri (RDO) de la facture.</summary>
        Public ReadOnly Property FactureCleRDO As String
            Get
                Return OctagriCleRdo
            End Get
        End Property

        ''' <summary>Solde la facture : elle est payée dans Qualiac.</summary>
        Public Sub EnregistrePaiementOctagri()
            EnregistrePaiementComptable("Paiement de la commande " & OctagriCleRdo & " constaté dans QUALIAC")
        End Sub

        ''' <summary>Retire le paiement constaté : la facture est de nouveau due.</summary>
        Public Sub OterPaiementOctagri()
            OterPaiementsComptables()
        End Sub

    End Class

    ''' <summary>Des factures Octagri.</summary>
    Public Class FacturePaiementOctagriCollection
        Inherits BaseEntityCollection(Of FacturePaiementOctagri)

        Public Sub New()
        End Sub

        Public Sub New(items As IEnumerable(Of FacturePaiementOctagri))
            MyBase.New(items)
        End Sub

        Public Shared Function NewInstance(items As IEnumerable(Of FacturePaiementOctagri)) As FacturePaiementOctagriCollection
            Return New FacturePaiementOctagriCollection(items)
        End Function

        ''' <summary>
        ''' Les factures Octagri, non annulées, d'un organisme et d'une année, d'une prestation (Nothing : toutes) : payées
        ''' (True), impayées (False) ou toutes ; par tiers.
        ''' </summary>
        Public Shared Function Load(annee As Annee, org As Organisme, paye As TriState, prestation As Prestation, handler As DataWorkerEventHandler) As FacturePaiementOctagriCollection
            Dim c As New FacturePaiementOctagriCollection
            If annee Is Nothing OrElse org Is Nothing Then Return c
            Using db As New DataWorker
                c.Fill(db.GetDataTable(handler, CommandType.Text,
                    "SELECT f.* FROM dbo.FAC_FACTURE f WHERE f.CdOrganisme = @org AND f.Annee = @an AND f.TypeFacture = 'O' AND f.Annule = 0" &
                    If(prestation Is Nothing, "", " AND f.CdPrestation = @prest") & FacturePaiementMuseCollection.FiltrePaye(paye) &
                    " ORDER BY f.NumTiers, f.IdFacture",
                    New SqlParameter("@org", org.IdOrganisme), New SqlParameter("@an", annee.Notation2Chiffres),
                    New SqlParameter("@prest", If(prestation Is Nothing, 0, prestation.IdPrestation))))
            End Using
            Return c
        End Function

    End Class

End Namespace
