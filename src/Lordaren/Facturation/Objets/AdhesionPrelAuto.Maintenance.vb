Imports GallaTor.Data
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ' Les autorisations de prélèvement telles que les traitements de maintenance les parcourent.
    Partial Public Class AdhesionPrelAuto

        Public ReadOnly Property FormattedNumeroTiers As String
            Get
                Return Global.Lordaren.Core.Entities.IdentifiantTiers.Formater(NumTiers)
            End Get
        End Property

    End Class

    Partial Public Class AdhesionPrelAutoCollection

        ''' <summary>Toutes les autorisations, de tous les organismes.</summary>
        Public Shared Function Load(updatable As Boolean, handler As DataWorkerEventHandler) As AdhesionPrelAutoCollection
            Dim c As New AdhesionPrelAutoCollection
            Using db As New DataWorker
                c.Fill(db.GetDataTable(handler, CommandType.Text, "SELECT * FROM dbo.FAC_ADH_PREL_AUTO ORDER BY IdAdhesion"))
            End Using
            Return c
        End Function

    End Class

End Namespace
