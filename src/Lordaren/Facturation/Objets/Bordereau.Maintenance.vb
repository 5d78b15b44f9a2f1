Imports GallaTor.Data
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ' Les bordereaux tels que les traitements de maintenance les recalculent : lecture, bilan CVO.
    Partial Public Class Bordereau

        ''' <summary>
        ''' Holds the bilan once BilanCvo has built it, and it stays cached after that. The Reload,
        ''' Fill and Copy overrides in the other part of this class clear the factures and paiements
        ''' caches but not this field.
        ''' </summary>
        Private _BilanCvo As BilanCvo

        ''' <summary>Le bilan CVO du bordereau : la somme de ceux des factures de ses paiements.</summary>
        Public ReadOnly Property BilanCvo As BilanCvo
            Get
                ' A bordereau not yet saved (IdBordereau 0) has no stored row to attach a bilan
                ' to, so the property returns Nothing until the bordereau has an id.
                If _BilanCvo Is Nothing AndAlso IdBordereau <> 0 Then
                    ' Loads the bilan stored against this bordereau through the CdBordereau
                    ' column; the full type name is needed because the property has the same name
                    ' as the BilanCvo type.
                    _BilanCvo = Global.Lordaren.Facturation.Objets.BilanCvo.Charger(Me, "CdBordereau", IdBordereau)
                    ' Reading Factures runs its query if it has not run yet, and each facture's
                    ' own BilanCvo is passed to Sommer.
                    _BilanCvo.Sommer(Factures.Select(Function(f) f.BilanCvo))
                End If
                Return _BilanCvo
            End Get
        End Property

        ''' <summary>Enregistre le bilan CVO s'il a été lu et a changé.</summary>
        Private Function EnregistrerBilanCvo() As Boolean
            ' Reads the field, not the property, so saving never triggers the load-and-sum in
            ' BilanCvo; SaveToDatabase calls this only after EnregistrerPaiements has returned
            ' True.
            Return Global.Lordaren.Facturation.Objets.BilanCvo.Enregistrer(_BilanCvo)
        End Function

        ''' <summary>Le bordereau de cet identifiant, ou Nothing.</summary>
        Public Shared Function Load(idBordereau As Integer) As Bordereau
            ' The id goes in as a parameter; FirstOrDefault gives Nothing when no row has this id.
            Dim c As New BordereauCollection
            c.FillWhere("IdBordereau = @id", New SqlParameter("@id", idBordereau))
            Return c.FirstOrDefault
        End Function

    End Class

    Partial Public Class BordereauCollection

        ''' <summary>Les bordereaux d'un organisme pour un exercice comptable.</summary>
        Public Shared Function Load(annee As Annee, org As Organisme, updatable As Boolean, handler As DataWorkerEventHandler) As BordereauCollection
            ' The organisme is matched on IdOrganisme and the year on its two-digit notation, the
            ' form stored in AnneeCompta ("24").
            Return Charger(handler, "CdOrganisme = @org AND AnneeCompta = @an", New SqlParameter("@org", org.IdOrganisme), New SqlParameter("@an", annee.Notation2Chiffres))
        End Function

        ''' <summary>Tous les bordereaux.</summary>
        Public Shared Function Load(updatable As Boolean, handler As DataWorkerEventHandler) As BordereauCollection
            Return Charger(handler, "TRUE")
        End Function

        ''' <summary>
        ''' Shared by both Load overloads. The clause is concatenated into the SQL text, so callers
        ''' pass only fixed text and send every value through ps.
        ''' </summary>
        Private Shared Function Charger(handler As DataWorkerEventHandler, clause As String, ParamArray ps As SqlParameter()) As BordereauCollection
            Dim c As New BordereauCollection
            Using db As New DataWorker
                ' Rows come back in IdBordereau order, and the DataWorker is disposed as soon as
                ' the table has been read.
                c.Fill(db.GetDataTable(handler, CommandType.Text, "SELECT * FROM dbo.FAC_BORDEREAU WHERE " & clause & " ORDER BY IdBordereau", ps))
            End Using
            Return c
        End Function

    End Class

    ''' <summary>Une ligne d'un bordereau de reversement ATM : une facture dont il reverse la CVO.</summary>
    Public Class BordereauAtmDetail

        Public Sub New(facture As Facture)
            Me.Facture = facture
        End Sub

        Public ReadOnly Property Facture As Facture

        Public ReadOnly Property BilanCvo As BilanCvo
            Get
                Return Facture.BilanCvo
            End Get
        End Property

    End Class

    Partial Public Class BordereauAtm

        Private _BilanCvo As BilanCvo
        Private _Details As List(Of BordereauAtmDetail)

        ''' <summary>Les factures reversées, une ligne chacune.</summary>
        Public ReadOnly Property Details As List(Of BordereauAtmDetail)
            Get
                ' Factures runs a new query on every read, so the detail lines are built once and
                ' kept here; CalculerTotaux clears them to force a rebuild.
                If _Details Is Nothing Then _Details = Factures.Select(Function(b) New BordereauAtmDetail(b.Facture)).ToList
                Return _Details
            End Get
        End Property

        ''' <summary>Le bilan CVO du reversement : la somme de ceux de ses factures.</summary>
        Public ReadOnly Property BilanCvo As BilanCvo
            Get
                ' A reversement not yet saved (id 0) gets no bilan and the property returns
                ' Nothing; otherwise the first read runs CalculerTotaux.
                If _BilanCvo Is Nothing AndAlso IdBordereauAtm <> 0 Then CalculerTotaux()
                Return _BilanCvo
            End Get
        End Property

        ''' <summary>Refait le bilan CVO depuis les factures reversées.</summary>
        Public Sub CalculerTotaux()
            ' Clearing the cache makes Details query the factures again, so the sum uses the rows
            ' as they are now, not the ones from an earlier read.
            _Details = Nothing
            ' Only the first call loads the stored bilan by CdBordereauATM; later calls reuse the
            ' same object and pass it the new figures.
            If _BilanCvo Is Nothing Then _BilanCvo = Global.Lordaren.Facturation.Objets.BilanCvo.Charger(Me, "CdBordereauATM", IdBordereauAtm)
            _BilanCvo.Sommer(Details.Select(Function(d) d.BilanCvo))
        End Sub

        Public Overrides Function SaveToDatabase() As Boolean
            ' AndAlso stops at the first failure, so the bilan is written only after the base save
            ' succeeds, and a deleted record skips it; both steps run inside one
            ' Transaction.Executer call.
            Return Transaction.Executer(Function() MyBase.SaveToDatabase() AndAlso (DataState = DataState.Deleted OrElse Global.Lordaren.Facturation.Objets.BilanCvo.Enregistrer(_BilanCvo)))
        End Function

        Public Shared Function Load(idBordereauAtm As Integer) As BordereauAtm
            Dim c As New BordereauAtmCollection
            c.FillWhere("IdBordereauAtm = @id", New SqlParameter("@id", idBordereauAtm))
            Return c.FirstOrDefault
        End Function

    End Class

    ''' <summary>Des bordereaux de reversement ATM.</summary>
    Public Class BordereauAtmCollection
        Inherits BaseEntityCollection(Of BordereauAtm)

        ''' <summary>
        ''' Builds a collection from objects already in memory, with no query.
        ''' </summary>
        Public Shared Function NewInstance(items As IEnumerable(Of BordereauAtm)) As BordereauAtmCollection
            Dim c As New BordereauAtmCollection
            c.Fill(True, items)
            Return c
        End Function

        ''' <summary>Les reversements d'un organisme pour un exercice comptable.</summary>
        Public Shared Function Load(annee As Annee, org As Organisme, handler As DataWorkerEventHandler) As BordereauAtmCollection
            Dim c As New BordereauAtmCollection
            Using db As New DataWorker
                ' Same filter as the Bordereau loader (organisme id, two-digit year), read from
                ' the ATM reversement table and sorted by id.
                c.Fill(db.GetDataTable(handler, CommandType.Text, "SELECT * FROM dbo.FAC_BORDEREAU_ATM WHERE CdOrganisme = @org AND AnneeCompta = @an ORDER BY IdBordereauAtm",
                                       New SqlParameter("@org", org.IdOrganisme), New SqlParameter("@an", annee.Notation2Chiffres)))
            End Using
            Return c
        End Function

    End Class

    Partial Public Class BordereauTransDetteAtm

        Private _BilanCvo As BilanCvo

        Public ReadOnly Property LibellePiece As String
            Get
                Return LibelleNumeroBordereauTransDetteAtmComplet
            End Get
        End Property

        ''' <summary>Le bilan CVO du transfert : la somme de ceux des factures des cotisations transférées.</summary>
        Public ReadOnly Property BilanCvo As BilanCvo
            Get
                ' As for the ATM reversement, an unsaved transfer (id 0) has no bilan, and the
                ' first read of a saved one computes it.
                If _BilanCvo Is Nothing AndAlso IdTransfertDetteAtm <> 0 Then CalculerTotaux()
                Return _BilanCvo
            End Get
        End Property

        ''' <summary>Refait le bilan CVO depuis les cotisations transférées.</summary>
        Public Sub CalculerTotaux()
            ' Loaded by CdTransfertDetteAtm on the first call only, so repeated calls keep using
            ' and refilling the same object.
            If _BilanCvo Is Nothing Then _BilanCvo = Global.Lordaren.Facturation.Objets.BilanCvo.Charger(Me, "CdTransfertDetteAtm", IdTransfertDetteAtm)
            ' Cotisations queries the database each time it is read, so every call sums the
            ' factures currently linked to this transfer.
            _BilanCvo.Sommer(Cotisations.Select(Function(c) c.Facture.BilanCvo))
        End Sub

        Public Overrides Function SaveToDatabase() As Boolean
            ' Same order as for BordereauAtm: the base save first, then the bilan, which is
            ' skipped when the transfer is deleted.
            Return Transaction.Executer(Function() MyBase.SaveToDatabase() AndAlso (DataState = DataState.Deleted OrElse Global.Lordaren.Facturation.Objets.BilanCvo.Enregistrer(_BilanCvo)))
        End Function

        Public Shared Function Load(idTransfertDetteAtm As Integer) As BordereauTransDetteAtm
            Dim c As New BordereauTransDetteAtmCollection
            c.FillWhere("IdTransfertDetteAtm = @id", New SqlParameter("@id", idTransfertDetteAtm))
            Return c.FirstOrDefault
        End Function

    End Class

    ''' <summary>Des bordereaux de transfert de dette ATM.</summary>
    Public Class BordereauTransDetteAtmCollection
        Inherits BaseEntityCollection(Of BordereauTransDetteAtm)

        Public Shared Function NewInstance(items As IEnumerable(Of BordereauTransDetteAtm)) As BordereauTransDetteAtmCollection
            Dim c As New BordereauTransDetteAtmCollection
            c.Fill(True, items)
            Return c
        End Function

        ''' <summary>Les transferts d'un organisme, tous exercices.</summary>
        Public Shared Function Load(org As Organisme, handler As DataWorkerEventHandler) As BordereauTransDetteAtmCollection
            Dim c As New BordereauTransDetteAtmCollection
            Using db As New DataWorker
                ' Unlike the ATM reversements, there is no year filter: every transfer of the
                ' organisme is returned, in id order.
                c.Fill(db.GetDataTable(handler, CommandType.Text, "SELECT * FROM dbo.FAC_TRANSFERT_DETTE_ATM WHERE CdOrganisme = @org ORDER BY IdTransfertDetteAtm",
                                       New SqlParameter("@org", org.IdOrganisme)))
            End Using
            Return c
        End Function

    End Class

    Partial Public Class BilanCvoCotisation

        ''' <summary>
        ''' Stays Nothing when the parameterless constructor is used; SaveToDatabase then has
        ''' nothing to write.
        ''' </summary>
        Private ReadOnly _Cotisation As Cotisation

        Public Sub New()
        End Sub

        ''' <summary>Le bilan CVO d'une cotisation, refait depuis la cotisation telle qu'elle est.</summary>
        Public Sub New(cotisation As Cotisation)
            _Cotisation = cotisation
            ' Facture is copied from the cotisation at construction time, so later changes to the
            ' cotisation's facture are not seen here.
            Facture = cotisation.Facture
        End Sub

        ''' <summary>Enregistre le bilan CVO de la cotisation.</summary>
        Public Function SaveToDatabase() As Boolean
            ' The null-conditional covers both an instance built without a cotisation and a
            ' cotisation that has no bilan; in either case nothing is written and the result is
            ' True.
            Dim b = _Cotisation?.BilanCvo
            If b Is Nothing Then Return True
            ' Flags the bilan as modified before handing it to Enregistrer, so it is written even
            ' when none of its values changed.
            b.ForceModified()
            Return Global.Lordaren.Facturation.Objets.BilanCvo.Enregistrer(b)
        End Function

    End Class

End Namespace
