Imports GallaTor.Objets.Core
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Une échéance du calendrier des prélèvements automatiques : le jour prélevé et celui du règlement.</summary>
    <Table("dbo.FAC_ECHEANCE_PREL_AUTO", "IdEcheance")>
    Public Class EcheancePrelAuto
        Inherits BaseEntity

        ''' <summary>
        ''' The date fields are read directly by LibelleComplet, bypassing the properties.
        ''' </summary>
        Private _IdEcheance As Integer
        Private _DateEchange As DateOnly
        Private _DateReglement As DateOnly

        <Column("IdEcheance")>
        Public Property IdEcheance As Integer
            Get
                Return _IdEcheance
            End Get
            Set(value As Integer)
                SetValue(_IdEcheance, value)
            End Set
        End Property

        ''' <summary>Le jour du prélèvement.</summary>
        <Column("DtEcheance")>
        Public Property DateEchange As DateOnly
            Get
                ' Maps column DtEcheance under the name DateEchange. Load filters and sorts on
                ' that column.
                Return _DateEchange
            End Get
            Set(value As DateOnly)
                SetValue(_DateEchange, value)
            End Set
        End Property

        ''' <summary>
        ''' Settlement day. LibelleComplet always ends with it, whether or not a reference day is
        ''' set.
        ''' </summary>
        <Column("DtReglement")>
        Public Property DateReglement As DateOnly
            Get
                Return _DateReglement
            End Get
            Set(value As DateOnly)
                SetValue(_DateReglement, value)
            End Set
        End Property

        ''' <summary>Le jour à partir duquel le libellé compte les jours restants.</summary>
        Public Property DateReferenceLibelle As DateOnly

        ''' <summary>"10/03/2025 (dans 12 jours) - réglé le 15/03/2025".</summary>
        Public ReadOnly Property LibelleComplet As String
            Get
                ' In a custom format "/" stands for the culture's date separator, so the text
                ' follows the current culture.
                Dim s = _DateEchange.ToString("dd/MM/yyyy")
                ' DateReferenceLibelle left at its default, DateOnly.MinValue, means no reference
                ' day, and the count of days is left out.
                If DateReferenceLibelle <> DateOnly.MinValue Then
                    ' Both days are taken at midnight, so TotalDays is a whole number. A due day
                    ' 12 days after the reference gives 12; one 3 days before it gives -3, shown
                    ' as "dans -3 jours".
                    Dim jours = CInt((_DateEchange.ToDateTime(TimeOnly.MinValue) - DateReferenceLibelle.ToDateTime(TimeOnly.MinValue)).TotalDays)
                    s &= " (dans " & jours & " jours)"
                End If
                Return s & " - réglé le " & _DateReglement.ToString("dd/MM/yyyy")
            End Get
        End Property

    End Class

    ''' <summary>Les échéances de prélèvement d'une période.</summary>
    Public Class EcheancePrelAutoCollection
        Inherits BaseEntityCollection(Of EcheancePrelAuto)

        ''' <summary>Les échéances du premier au dernier jour compris, dans l'ordre.</summary>
        Public Shared Function Load(du As DateOnly, au As DateOnly) As EcheancePrelAutoCollection
            Dim c As New EcheancePrelAutoCollection
            ' BETWEEN keeps both bounds, and each DateOnly is passed as a DateTime at midnight. If
            ' du falls after au, no row matches.
            c.FillWhere("DtEcheance BETWEEN @du AND @au ORDER BY DtEcheance",
                        New SqlParameter("@du", du.ToDateTime(TimeOnly.MinValue)), New SqlParameter("@au", au.ToDateTime(TimeOnly.MinValue)))
            Return c
        End Function

    End Class

End Namespace
