Imports GallaTor.Objets.Core
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Le titre que la comptabilité a émis pour une facture (FAC_FACTURE.CdMuseTitre) : son numéro, son année, sa date.</summary>
    <Table("dbo.FAC_MUSE_TITRE", "IdMuseTitre")>
    Public Class TitreFacture
        Inherits EntiteOrganisme

        ''' <summary>
        ''' Maps one row of dbo.FAC_MUSE_TITRE, keyed by IdMuseTitre, to a title with its year,
        ''' number, date, invoice type, total including tax and amount still owed. Every setter goes
        ''' through SetValue, and Load reads a single row by its identifier.
        ''' </summary>
        Private _IdMuseTitre As Integer
        Private _CodeAnneeTitre As String
        Private _NumeroTitre As Integer
        Private _DateTitre As Date
        Private _TypeFacture As String
        Private _TotalTtc As Decimal
        Private _ResteAPayer As Decimal

        <Column("IdMuseTitre")>
        Public Property IdMuseTitre As Integer
            Get
                Return _IdMuseTitre
            End Get
            Set(value As Integer)
                SetValue(_IdMuseTitre, value)
            End Set
        End Property

        ''' <summary>
        ''' With NumeroTitre, this year forms the title's lettrage in TitreMuse, and
        ''' TitreMuse.Load(reste) finds a title by this pair.
        ''' </summary>
        <Column("AnneeTitre")>
        Public Property CodeAnneeTitre As String
            Get
                Return _CodeAnneeTitre
            End Get
            Set(value As String)
                SetValue(_CodeAnneeTitre, value)
            End Set
        End Property

        <Column("NumeroTitre")>
        Public Property NumeroTitre As Integer
            Get
                Return _NumeroTitre
            End Get
            Set(value As Integer)
                SetValue(_NumeroTitre, value)
            End Set
        End Property

        ''' <summary>
        ''' TitreMuse.TitreRecent compares this date with today minus JoursTitreRecent days.
        ''' </summary>
        <Column("DtTitre")>
        Public Property DateTitre As Date
            Get
                Return _DateTitre
            End Get
            Set(value As Date)
                SetValue(_DateTitre, value)
            End Set
        End Property

        <Column("TypeFacture")>
        Public Property TypeFacture As String
            Get
                Return _TypeFacture
            End Get
            Set(value As String)
                SetValue(_TypeFacture, value)
            End Set
        End Property

        <Column("TotalTTC")>
        Public Property TotalTtc As Decimal
            Get
                Return _TotalTtc
            End Get
            Set(value As Decimal)
                SetValue(_TotalTtc, value)
            End Set
        End Property

        ''' <summary>
        ''' TitreMuse.DeterminerAction compares this amount with the total of the title's restes.
        ''' AppliquerAction sets it to 0 for a settled title. TitreMuseCollection.Load selects by
        ''' whether it is zero.
        ''' </summary>
        <Column("ResteAPayer")>
        Public Property ResteAPayer As Decimal
            Get
                Return _ResteAPayer
            End Get
            Set(value As Decimal)
                SetValue(_ResteAPayer, value)
            End Set
        End Property

        ''' <summary>
        ''' Returns Nothing when no row has this identifier. TitreMuse declares its own Load
        ''' overloads, which return the derived type.
        ''' </summary>
        Public Shared Function Load(idTitre As Integer) As TitreFacture
            Dim c As New BaseEntityCollection(Of TitreFacture)
            c.FillWhere("IdMuseTitre = @id", New SqlParameter("@id", idTitre))
            Return c.FirstOrDefault
        End Function

    End Class

End Namespace
