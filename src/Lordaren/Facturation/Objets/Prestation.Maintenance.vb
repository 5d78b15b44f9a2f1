Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ' La prestation cherchée par son code, comme les traitements de maintenance la cherchent.
    Partial Public Class Prestation

        Private Shared ReadOnly _Dictionary As New Dictionary(Of String, Prestation)

        ''' <summary>La prestation de ce code chez l'organisme, ou Nothing (gardée en mémoire jusqu'à <see cref="ResetDictionary"/>).</summary>
        Public Shared Function GetPrestation(org As Organisme, codePrestation As String) As Prestation
            If org Is Nothing Then Return Nothing
            Dim cle = org.IdOrganisme & "|" & codePrestation
            Dim p As Prestation = Nothing
            If Not _Dictionary.TryGetValue(cle, p) Then
                Dim c As New PrestationCollection
                c.FillWhere("CdOrganisme = @org AND CodePrestation = @code ORDER BY IdPrestation LIMIT 1", New SqlParameter("@org", org.IdOrganisme), New SqlParameter("@code", codePrestation))
                p = c.FirstOrDefault
                If p IsNot Nothing Then _Dictionary(cle) = p
            End If
            Return p
        End Function

        Public Shared Sub ResetDictionary()
            _Dictionary.Clear()
        End Sub

    End Class

    Partial Public Class PrestationCollection

        ''' <summary>Toutes les prestations de l'organisme.</summary>
        Public Shared Function Load(org As Organisme) As PrestationCollection
            Dim c As New PrestationCollection
            c.FillWhere("CdOrganisme = @org ORDER BY LibellePrestation, IdPrestation", New SqlParameter("@org", org.IdOrganisme))
            Return c
        End Function

    End Class

End Namespace
