Imports GallaTor.Objets.Core
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Une diminution de recette portée sur le titre d'une facture (ses montants, les UBE et l'espèce de la CVO abandonnée).</summary>
    <Table("dbo.FAC_DIMINUTION", "IdDiminution")>
    Public Class Diminution
        Inherits BaseEntity

        ''' <summary>
        ''' Backing fields of the mapped columns. Each setter passes the new value through SetValue
        ''' of BaseEntity rather than assigning the field.
        ''' </summary>
        Private _IdDiminution As Integer
        Private _CodeFacture As Integer
        Private _TotalHT As Decimal
        Private _TotalTva As Decimal
        Private _TotalTtc As Decimal
        Private _NombreUbe As Decimal
        Private _EspeceCVO As String
        Private _Commentaire As String

        ''' <summary>
        ''' Key column, the one named by the Table attribute of the class.
        ''' </summary>
        <Column("IdDiminution")>
        Public Property IdDiminution As Integer
            Get
                Return _IdDiminution
            End Get
            Set(value As Integer)
                SetValue(_IdDiminution, value)
            End Set
        End Property

        ''' <summary>
        ''' Invoice the diminution belongs to, stored as CdFacture. DiminutionCollection.Load
        ''' selects on this column.
        ''' </summary>
        <Column("CdFacture")>
        Public Property CodeFacture As Integer
            Get
                Return _CodeFacture
            End Get
            Set(value As Integer)
                SetValue(_CodeFacture, value)
            End Set
        End Property

        ''' <summary>
        ''' The HT, TVA and TTC totals are set one by one. None of their setters computes one total
        ''' from the others.
        ''' </summary>
        <Column("TotalHT")>
        Public Property TotalHT As Decimal
            Get
                Return _TotalHT
            End Get
            Set(value As Decimal)
                SetValue(_TotalHT, value)
            End Set
        End Property

        <Column("TotalTva")>
        Public Property TotalTva As Decimal
            Get
                Return _TotalTva
            End Get
            Set(value As Decimal)
                SetValue(_TotalTva, value)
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
        ''' Not touched by MajDiminution, which only sets the three totals.
        ''' </summary>
        <Column("NombreUbe")>
        Public Property NombreUbe As Decimal
            Get
                Return _NombreUbe
            End Get
            Set(value As Decimal)
                SetValue(_NombreUbe, value)
            End Set
        End Property

        <Column("EspeceCVO")>
        Public Property EspeceCVO As String
            Get
                Return _EspeceCVO
            End Get
            Set(value As String)
                SetValue(_EspeceCVO, value)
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

        ''' <summary>
        ''' The three Libelle properties read the fields directly and use "C2", the current
        ''' culture's currency with two decimals. Under a French culture, 1234.5 shows as 1 234,50
        ''' €.
        ''' </summary>
        Public ReadOnly Property LibelleTotalHT As String
            Get
                Return _TotalHT.ToString("C2")
            End Get
        End Property

        Public ReadOnly Property LibelleTotalTva As String
            Get
                Return _TotalTva.ToString("C2")
            End Get
        End Property

        Public ReadOnly Property LibelleTotalTtc As String
            Get
                Return _TotalTtc.ToString("C2")
            End Get
        End Property

    End Class

    ''' <summary>Les diminutions de recette d'une facture.</summary>
    Public Class DiminutionCollection
        Inherits BaseEntityCollection(Of Diminution)

        Public Shared Function Load(idFacture As Integer) As DiminutionCollection
            Dim c As New DiminutionCollection
            c.FillWhere("CdFacture = @f ORDER BY IdDiminution", New SqlParameter("@f", idFacture))
            Return c
        End Function

    End Class

End Namespace
