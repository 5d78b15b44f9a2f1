Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    Partial Public Class PrestationCollection

        ''' <summary>Les prestations de l'organisme valables à la date.</summary>
        Public Shared Function Load(org As Organisme, jour As Date) As PrestationCollection
            Dim c As New PrestationCollection
            ' Both bounds are inclusive. Passing jour.Date drops the time of day, so a prestation
            ' whose validity ends on that day still matches; a time such as 14:00 would otherwise
            ' exclude it.
            c.FillWhere("CdOrganisme = @org AND DtDebValidite <= @jour AND (DtFinValidite IS NULL OR DtFinValidite >= @jour) ORDER BY CodePrestation",
                        New SqlParameter("@org", org.IdOrganisme), New SqlParameter("@jour", jour.Date))
            Return c
        End Function

    End Class

End Namespace
