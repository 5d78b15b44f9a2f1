Imports GallaTor.Objets.Editions
Imports Lordaren.Facturation.Objets
Imports Lordaren.InterServices.Objets

Namespace Global.Lordaren.Facturation.Editions.Etats

    ''' <summary>La forme groupée de la liste des impayés : les factures impayées de plusieurs tiers, une section par tiers.</summary>
    Partial Public Class ListeFactureImpayeTiers

        Private ReadOnly _Suivi As SuiviImpayeCollection
        Private ReadOnly _ListeDepartement As Boolean

        ''' <param name="organismes">Les organismes à lister ; Nothing : tous.</param>
        ''' <param name="listeDepartement">Vrai pour donner le département (celui du code postal de la facture) de chaque tiers.</param>
        Public Sub New(suivi As SuiviImpayeCollection, organismes As OrganismeCollection, mode As ModeleListeFactureImpaye,
                       imprimante As String, nombreCopies As Integer, listeDepartement As Boolean)
            MyBase.New(imprimante, nombreCopies)
            ArgumentNullException.ThrowIfNull(suivi, NameOf(suivi))
            _Suivi = suivi
            _Organismes = organismes
            _Mode = mode
            _ListeDepartement = listeDepartement
            _AfficherTotaux = True
        End Sub

        ''' <summary>Les factures impayées des organismes listés.</summary>
        Private Function Retenues(factures As IEnumerable(Of Facture)) As List(Of Facture)
            Return factures.Where(Function(f) f.EstImpayee AndAlso
                                      (_Organismes Is Nothing OrElse _Organismes.Any(Function(o) o IsNot Nothing AndAlso o.IdOrganisme = f.CodeOrganisme))).ToList
        End Function

        ''' <summary>Une section par tiers (par numéro, dans l'ordre des numéros) avec ses factures impayées et son total, puis le total général.</summary>
        Private Sub ComposerGroupe(document As EtatDocument)
            Dim impayees = Retenues(_Suivi)
            If impayees.Count = 0 Then
                document.Paragraphe("Aucune facture impayée.")
                Return
            End If

            For Each groupe In impayees.GroupBy(Function(f) f.NumTiers).OrderBy(Function(g) g.Key)
                Dim premiere = groupe.First
                Dim titre = Global.Lordaren.Core.Entities.IdentifiantTiers.Formater(groupe.Key) & " - " & premiere.Destinataire1
                If _ListeDepartement AndAlso premiere.CodePostal?.Length >= 2 Then titre &= " (département " & premiere.CodePostal.Substring(0, 2) & ")"
                document.Section(titre)
                Dim lignes = groupe.OrderBy(Function(f) f.DateMiseFacturation).Select(AddressOf Ligne).ToList
                lignes.Add({"Total du tiers", "", "", "", "", Montant(groupe.Sum(Function(f) f.TotalTtc)),
                            Montant(groupe.Sum(Function(f) f.TotalPaye)), Montant(groupe.Sum(Function(f) f.RestePayer))})
                document.Tableau({"Facture", "Année", "Prestation", "Facturée le", "A payer avant le", "Total TTC", "Payé", "Reste à payer"}, lignes, 5, 6, 7)
            Next

            document.Paragraphe(String.Format(Globalization.CultureInfo.CurrentCulture, "Total des impayés : {0} ({1} facture(s), {2} tiers)",
                                              Montant(impayees.Sum(Function(f) f.RestePayer)), impayees.Count, impayees.Select(Function(f) f.NumTiers).Distinct.Count))
        End Sub

    End Class

End Namespace
