Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ' Les types de cotisation qu'un bordereau d'encaissement peut regrouper.
    Partial Public Class TypeCotisationCollection

        ''' <summary>
        ''' Les types de cotisation d'une espèce et d'une campagne, par libellé : ceux de l'organisme ATM donné en
        ''' troisième, ou (sans lui) ceux de l'organisme donné en quatrième.
        ''' </summary>
        Public Shared Function Load(espece As String, campagne As GallaTor.Objets.References.Annee, organismeAtm As Organisme,
                                    Optional organisme As Organisme = Nothing) As TypeCotisationCollection
            Dim org = If(organismeAtm, organisme)
            Dim c As New TypeCotisationCollection
            If org Is Nothing OrElse campagne Is Nothing Then Return c
            c.FillWhere("Espece = @espece AND CdCampagne = @campagne AND CdOrganisme = @org ORDER BY Libelle",
                        New SqlParameter("@espece", espece), New SqlParameter("@campagne", campagne.Notation2Chiffres), New SqlParameter("@org", org.IdOrganisme))
            Return c
        End Function

    End Class

End Namespace
