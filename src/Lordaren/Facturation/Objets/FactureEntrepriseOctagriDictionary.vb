Imports Lordaren.Octagri.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>
    ''' Les factures Octagri (type O) à facturer, non annulées, chacune avec l'entreprise Octagri de son tiers
    ''' (Nothing quand le tiers n'a pas de code Octagri ou qu'Octagri ne connaît pas ce code) : les adresses à
    ''' comparer avant l'envoi à Octagri.
    ''' </summary>
    Public Class FactureEntrepriseOctagriDictionary
        Inherits Dictionary(Of Facture, EntrepriseOctagri)

        Public Const TypeFactureOctagri As String = "O"

        Public Shared Function Load() As FactureEntrepriseOctagriDictionary
            Dim factures As New FactureCollection
            factures.FillWhere("TypeFacture = @type AND Annule = 0 AND Statut = @statut ORDER BY CdOrganisme, NumTiers, IdFacture",
                               New SqlParameter("@type", TypeFactureOctagri), New SqlParameter("@statut", Facture.StatutAFacturer))
            Dim d As New FactureEntrepriseOctagriDictionary
            For Each f In factures
                d.Add(f, EntrepriseOctagri.GetEntreprise(f.Tiers?.CodeOctagri))
            Next
            Return d
        End Function

    End Class

End Namespace
