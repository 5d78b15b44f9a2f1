Namespace Global.Lordaren.Facturation.Objets.DictionarySpecialized

    ''' <summary>Les mois de contrôle laitier (FAMOCL) qu'un type de période propose, par code.</summary>
    Public NotInheritable Class MoisCLDictionary
        Inherits RefFacturationDiversDictionary

        Private Sub New()
            MyBase.New("FAMOCL")
        End Sub

        ''' <summary>Aucune : aucun mois ; Saisie : les douze mois ; Indefini : les douze mois précédés du choix vide.</summary>
        Public Shared Function NewInstance(typePeriode As TypePeriodeFacturation) As MoisCLDictionary
            Dim d As New MoisCLDictionary
            Select Case typePeriode
                Case TypePeriodeFacturation.Aucune
                    d.Clear()
                Case TypePeriodeFacturation.Indefini
                    Dim vide = RefFacturationDivers.Empty
                    vide.Libelle = "Indéfini"
                    d.Add(vide.Code, vide)
            End Select
            Return d
        End Function

    End Class

End Namespace
