Imports GallaTor.Data
Imports GallaTor.Objets.Core
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Des montants hors taxes, de TVA et toutes taxes.</summary>
    Public Class Montant

        Public Overridable Property HT As Decimal
        Public Overridable Property Tva As Decimal
        Public Overridable Property Ttc As Decimal

    End Class

    ' La facture telle que les traitements de maintenance la recalculent : mise en facturation, totaux, CVO.
    Partial Public Class Facture

        Private _BilanCvo As BilanCvo

        ''' <summary>Recalcule les totaux, le reste à payer, le statut et le bilan CVO.</summary>
        Public Sub RecalculTotaux()
            RecalculerTotaux()
            If _BilanCvo IsNot Nothing Then _BilanCvo.Calculer(LignesCvo)
        End Sub

        ''' <summary>Vrai pour une facture payée par prélèvement automatique.</summary>
        Public ReadOnly Property EstPrelevement As Boolean
            Get
                Return TypeFacture = "P"
            End Get
        End Property

        Public ReadOnly Property Net As Montant
            Get
                Return New Montant With {.HT = TotalHT, .Tva = TotalTva, .Ttc = TotalTtc}
            End Get
        End Property

        Public ReadOnly Property CodeTitreMuse As Integer?
            Get
                Return CodeMuseTitre
            End Get
        End Property

        ''' <summary>Le jour et l'heure de la création.</summary>
        Public ReadOnly Property DateCreationWithTime As Date
            Get
                Return DateCreation
            End Get
        End Property

        Public ReadOnly Property DemandeFacturation As DemandeFacturation
            Get
                Return If(CodeDemandeFacturation.HasValue, DemandeFacturation.Load(CodeDemandeFacturation.Value), Nothing)
            End Get
        End Property

        Public Sub SetDateLimitePaiement(dateLimite As Date)
            DateLimitePaiement = dateLimite
        End Sub

        ''' <summary>Met la facture en facturation ce jour, payable jusqu'à la date limite (rien sur une facture annulée).</summary>
        Public Sub MettreFacturation(dateMiseFacturation As Date, dateLimite As Date, pcvo As ParamCvo)
            If Annule Then Return
            MettreEnFacturation(dateMiseFacturation)
            DateLimitePaiement = dateLimite
        End Sub

        Public Sub MettreFacturation(dateMiseFacturation As DateOnly, dateLimite As DateOnly, pcvo As ParamCvo)
            MettreFacturation(dateMiseFacturation.ToDateTime(TimeOnly.MinValue), dateLimite.ToDateTime(TimeOnly.MinValue), pcvo)
        End Sub

        ''' <summary>Les lignes de la facture avec le mode de décompte de leur article dans le type de la cotisation facturée.</summary>
        Friend Function LignesCvo() As List(Of KeyValuePair(Of String, Article))
            Dim cot = If(CodeComplementCotisation.HasValue, Cotisation.Load(CodeComplementCotisation.Value), Nothing)
            Dim modes = If(cot?.TypeCotisation Is Nothing, New Dictionary(Of Integer, String), cot.TypeCotisation.ModesDecompte)
            Dim l As New List(Of KeyValuePair(Of String, Article))
            For Each a In Articles.ActiveItems
                Dim mode As String = Nothing
                If a.CodeTarifArticle.HasValue AndAlso modes.TryGetValue(a.CodeTarifArticle.Value, mode) Then l.Add(New KeyValuePair(Of String, Article)(mode, a))
            Next
            Return l
        End Function

        ''' <summary>La CVO de la facture pour une espèce (code des diminutions : B, BF, O, C, ZF).</summary>
        Private Function Cvo(espece As String) As Montant
            Dim lignes = LignesCvo().Where(Function(l) TypeCotisationArticle.EspeceCvo(l.Key) = espece).Select(Function(l) l.Value).ToList
            Return New Montant With {.HT = lignes.Sum(Function(a) a.NetHT), .Tva = lignes.Sum(Function(a) a.NetTva), .Ttc = lignes.Sum(Function(a) a.NetTTC)}
        End Function

        Public ReadOnly Property CvoBovin As Montant
            Get
                Return Cvo("B")
            End Get
        End Property

        Public ReadOnly Property CvoForfaitBovin As Montant
            Get
                Return Cvo("BF")
            End Get
        End Property

        Public ReadOnly Property CvoOvin As Montant
            Get
                Return Cvo("O")
            End Get
        End Property

        Public ReadOnly Property CvoCaprin As Montant
            Get
                Return Cvo("C")
            End Get
        End Property

        Public ReadOnly Property CvoForfaitOC As Montant
            Get
                Return Cvo("ZF")
            End Get
        End Property

        ''' <summary>Le bilan CVO d'une facture de cotisation (Nothing pour une autre facture).</summary>
        Public ReadOnly Property BilanCvo As BilanCvo
            Get
                If _BilanCvo Is Nothing AndAlso IdFacture <> 0 AndAlso CodeComplementCotisation.HasValue Then
                    _BilanCvo = Global.Lordaren.Facturation.Objets.BilanCvo.Charger(Me, "CdFacture", IdFacture)
                    _BilanCvo.Calculer(LignesCvo)
                End If
                Return _BilanCvo
            End Get
        End Property

        ''' <summary>Enregistre le bilan CVO s'il a été lu et a changé.</summary>
        Private Function EnregistrerBilanCvo() As Boolean
            Return Global.Lordaren.Facturation.Objets.BilanCvo.Enregistrer(_BilanCvo)
        End Function

    End Class

    Partial Public Class FactureCollection

        Private Shared Function Charger(handler As DataWorkerEventHandler, clause As String, ParamArray ps As SqlParameter()) As FactureCollection
            Dim c As New FactureCollection
            Using db As New DataWorker
                c.Fill(db.GetDataTable(handler, CommandType.Text, "SELECT * FROM dbo.FAC_FACTURE WHERE " & clause & " ORDER BY IdFacture", ps))
            End Using
            Return c
        End Function

        ''' <summary>Toutes les factures.</summary>
        Public Shared Function Load(handler As DataWorkerEventHandler) As FactureCollection
            Return Charger(handler, "TRUE")
        End Function

        ''' <summary>Les factures d'une prestation, toutes années.</summary>
        Public Shared Function Load(updatable As Boolean, prestation As Prestation, handler As DataWorkerEventHandler) As FactureCollection
            Return Charger(handler, "CdPrestation = @p", New SqlParameter("@p", prestation.IdPrestation))
        End Function

        ''' <summary>Les factures d'un organisme, toutes années.</summary>
        Public Shared Function Load(updatable As Boolean, org As Organisme, handler As DataWorkerEventHandler) As FactureCollection
            Return Charger(handler, "CdOrganisme = @o", New SqlParameter("@o", org.IdOrganisme))
        End Function

        ''' <summary>Les factures d'une prestation pour une année.</summary>
        Public Shared Function Load(updatable As Boolean, annee As GallaTor.Objets.References.Annee, prestation As Prestation, handler As DataWorkerEventHandler) As FactureCollection
            Return Charger(handler, "CdPrestation = @p AND Annee = @a", New SqlParameter("@p", prestation.IdPrestation), New SqlParameter("@a", annee.Notation2Chiffres))
        End Function

        ''' <summary>Les factures d'un organisme pour une année.</summary>
        Public Shared Function Load(updatable As Boolean, annee As GallaTor.Objets.References.Annee, org As Organisme, handler As DataWorkerEventHandler) As FactureCollection
            Return Charger(handler, "CdOrganisme = @o AND Annee = @a", New SqlParameter("@o", org.IdOrganisme), New SqlParameter("@a", annee.Notation2Chiffres))
        End Function

    End Class

End Namespace
