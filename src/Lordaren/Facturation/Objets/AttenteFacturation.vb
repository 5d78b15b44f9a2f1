Imports GallaTor.Data
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports Lordaren.Core.Data
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>
    ''' Les factures d'une prestation qui attendent une demande de facturation (vue V_FAC_A_FACTURER), pour une année
    ''' et un type de facture, et celles d'entre elles choisies pour la prochaine demande.
    ''' </summary>
    Public Class AttenteFacturation
        Inherits BaseEntity

        ''' <summary>
        ''' Created with the object so Factures is never Nothing; Copy replaces it with a collection
        ''' of copies.
        ''' </summary>
        Private _Factures As New FactureCollection

        ''' <summary>
        ''' Plain auto-properties that do not go through SetValue; Regrouper fills them from the
        ''' grouping key.
        ''' </summary>
        Public Property Annee As Annee
        Public Property CodePrestation As Integer?
        Public Property LibellePrestation As String
        Public Property TypeFacture As String

        Public ReadOnly Property Factures As FactureCollection
            Get
                Return _Factures
            End Get
        End Property

        Public ReadOnly Property LibelleTypeFacture As String
            Get
                ' Queries the FATYFA reference list on every read with the current TypeFacture,
                ' and gives Nothing when the code has no entry.
                Return RefFacturationDiversCollection.Load("FATYFA", {TypeFacture}).FirstOrDefault?.Libelle
            End Get
        End Property

        Public ReadOnly Property NombreFactures As Integer
            Get
                Return _Factures.Count
            End Get
        End Property

        Public ReadOnly Property NombreFacturesSelected As Integer
            Get
                Return _Factures.NombreTotalSelectionne
            End Get
        End Property

        Public ReadOnly Property NombreFacturesUnselected As Integer
            Get
                ' Derived from the two counts above, so it is the number of invoices not selected.
                Return NombreFactures - NombreFacturesSelected
            End Get
        End Property

        Public ReadOnly Property FacturesSelected As FactureCollection
            Get
                ' A new collection built from SelectedItems at the time of the read; selections
                ' made afterwards do not change it.
                Return New FactureCollection(_Factures.SelectedItems)
            End Get
        End Property

        Public Sub FacturesSelectAll()
            _Factures.SelectAll()
        End Sub

        Public Sub FacturesSelectNone()
            _Factures.SelectNone()
        End Sub

        ''' <summary>Une copie dont les factures sont des copies (leur choix ne touche pas l'original).</summary>
        Public Shadows Function Copy() As AttenteFacturation
            ' The base copy is taken first, then its invoice collection is replaced by one of
            ' copies. Each copy gets the Selected state of its original, so the copy starts with
            ' the same choice.
            Dim c = DirectCast(MyBase.Copy(), AttenteFacturation)
            c._Factures = New FactureCollection(_Factures.Select(Function(f)
                                                                      Dim fc = f.Copy
                                                                      fc.Selected = f.Selected
                                                                      Return fc
                                                                  End Function))
            Return c
        End Function

    End Class

    ''' <summary>Les prestations en attente de facturation.</summary>
    Public Class AttenteFacturationCollection
        Inherits BaseEntityCollection(Of AttenteFacturation)

        Public Sub New()
        End Sub

        Public Sub New(items As IEnumerable(Of AttenteFacturation))
            MyBase.New(items)
        End Sub

        Public Shared Function NewInstance(items As IEnumerable(Of AttenteFacturation)) As AttenteFacturationCollection
            Return New AttenteFacturationCollection(items)
        End Function

        ''' <summary>Les factures choisies de toutes les prestations.</summary>
        Public ReadOnly Property FacturesSelected As FactureCollection
            Get
                ' Flattens the selected invoices of every entry, in entry order, into one new
                ' collection.
                Return New FactureCollection(Me.SelectMany(Function(a) a.Factures.SelectedItems))
            End Get
        End Property

        Public ReadOnly Property NombreFacturesSelected As Integer
            Get
                Return Me.Sum(Function(a) a.NombreFacturesSelected)
            End Get
        End Property

        ''' <summary>Les factures de l'année et du type qui attendent, une entrée par prestation.</summary>
        Public Shared Function Load(annee As Annee, typeFacture As String, org As Organisme, handler As EventHandler) As AttenteFacturationCollection
            ' Every invoice loaded here shares the year and the type, so grouping on year,
            ' prestation and type yields one entry per prestation. The year is compared in its
            ' two-digit notation.
            Return Regrouper(Charger("v.CdOrganisme = @org AND v.Annee = @an AND v.TypeFacture = @type",
                                     New SqlParameter("@org", org.IdOrganisme), New SqlParameter("@an", annee.Notation2Chiffres),
                                     New SqlParameter("@type", typeFacture)))
        End Function

        ''' <summary>Celles des années antérieures, tous types, une entrée par année, prestation et type.</summary>
        Public Shared Function LoadOldElements(annee As Annee, org As Organisme, handler As EventHandler) As AttenteFacturationCollection
            ' Strictly earlier years, so the year given is excluded. With no type filter, the same
            ' prestation can appear once per year and type.
            Return Regrouper(Charger("v.CdOrganisme = @org AND v.Annee < @an",
                                     New SqlParameter("@org", org.IdOrganisme), New SqlParameter("@an", annee.Notation2Chiffres)))
        End Function

        Private Shared Function Charger(clause As String, ParamArray ps As SqlParameter()) As FactureCollection
            Dim c As New FactureCollection
            ' The data worker is disposed when the Using block ends, after the table has filled
            ' the collection.
            Using db = NewLordarenDataWorker.NewInstance
                ' clause is concatenated into the SQL text, so callers pass only fixed text and
                ' put every value in a parameter. The ORDER BY sets both the order of invoices
                ' inside each entry and the order in which entries appear.
                c.Fill(db.GetDataTable(CommandType.Text, "SELECT f.* FROM dbo.FAC_FACTURE f INNER JOIN dbo.V_FAC_A_FACTURER v ON v.IDFacture = f.IdFacture WHERE " &
                                       clause & " ORDER BY f.Annee, f.NumTiers, f.IdFacture", ps))
            End Using
            Return c
        End Function

        Private Shared Function Regrouper(factures As FactureCollection) As AttenteFacturationCollection
            Dim c As New AttenteFacturationCollection
            ' GroupBy keeps groups in the order of their first invoice and keeps invoices in
            ' source order. Invoices with no prestation share a Nothing key and form one entry.
            ' Example: invoices of year 23 with prestations 5, Nothing, 5 give two entries:
            ' prestation 5 with two invoices, then the one without a prestation.
            For Each g In factures.GroupBy(Function(f) (f.CodeAnnee, f.CodePrestation, f.TypeFacture))
                Dim att As New AttenteFacturation With {
                    .Annee = New Annee(g.Key.CodeAnnee), .CodePrestation = g.Key.CodePrestation, .TypeFacture = g.Key.TypeFacture,
                    .LibellePrestation = If(g.First.Prestation?.LibellePrestation, "(sans prestation)")}
                att.Factures.AddRange(g)
                c.Add(att)
            Next
            Return c
        End Function

    End Class

End Namespace
