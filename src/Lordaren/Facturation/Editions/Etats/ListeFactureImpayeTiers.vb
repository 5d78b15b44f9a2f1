Imports GallaTor.Objets.Editions
Imports Lordaren.Facturation.Objets
Imports Lordaren.InterServices.Objets

Namespace Global.Lordaren.Facturation.Editions.Etats

    ''' <summary>Les modèles de la liste des impayés.</summary>
    Public Enum ModeleListeFactureImpaye
        ''' <summary>Les impayés d'un tiers, par organisme, avec les totaux.</summary>
        ImpayeStandard = 0
        ''' <summary>La même liste pour un tiers au cheptel flagué : les passeports attendent le règlement.</summary>
        ImpayeStandardFlagPasseports = 1
        ''' <summary>Le détail facture par facture.</summary>
        Facture = 2
        ''' <summary>Les totaux seuls, avec le détail des dates.</summary>
        TotauxGlobauxAvecDetailDesDates = 3
    End Enum

    ''' <summary>
    ''' La liste des factures impayées d'un tiers (mises en facturation, non annulées, avec un reste à payer) :
    ''' une section par organisme, chaque facture avec ses dates et ses montants, le total de l'organisme puis
    ''' le total général quand les totaux sont demandés.
    ''' </summary>
    Partial Public Class ListeFactureImpayeTiers
        Inherits BaseEtat

        Private ReadOnly _Factures As FactureCollection
        Private ReadOnly _Tiers As Tiers
        Private ReadOnly _Organismes As OrganismeCollection
        Private ReadOnly _Mode As ModeleListeFactureImpaye
        Private ReadOnly _AfficherTotaux As Boolean

        ''' <param name="organismes">Les organismes à lister ; Nothing : tous.</param>
        Public Sub New(factures As FactureCollection, tiers As Tiers, organismes As OrganismeCollection, mode As ModeleListeFactureImpaye,
                       imprimante As String, nombreCopies As Integer, afficherTotaux As Boolean)
            MyBase.New(imprimante, nombreCopies)
            ArgumentNullException.ThrowIfNull(factures, NameOf(factures))
            _Factures = factures
            _Tiers = tiers
            _Organismes = organismes
            _Mode = mode
            _AfficherTotaux = afficherTotaux
        End Sub

        Public Overrides ReadOnly Property Titre As String
            Get
                Return "Liste des factures impayées" & If(_Tiers Is Nothing, "", " - " & _Tiers.LibelleTiersComplet)
            End Get
        End Property

        Protected Overrides Sub Composer(document As EtatDocument)
            If _Suivi IsNot Nothing Then ComposerGroupe(document) : Return
            If _Tiers IsNot Nothing Then document.Paragraphe(_Tiers.AdresseCompleteAvecPaysTelFaxFormatted.Replace(Environment.NewLine, " - "))
            If _Mode = ModeleListeFactureImpaye.ImpayeStandardFlagPasseports Then
                document.Paragraphe("Cheptel flagué : les passeports des animaux ne seront délivrés qu'après le règlement des factures ci-dessous.")
            End If

            Dim impayees = Retenues(_Factures)
            If impayees.Count = 0 Then
                document.Paragraphe("Aucune facture impayée.")
                Return
            End If

            For Each groupe In impayees.GroupBy(Function(f) f.CodeOrganisme).OrderBy(Function(g) g.Key)
                document.Section(If(Organisme.GetOrganisme(groupe.Key)?.LibelleLong, groupe.Key))
                Dim lignes = groupe.OrderBy(Function(f) f.DateMiseFacturation).Select(AddressOf Ligne).ToList
                If _AfficherTotaux Then
                    lignes.Add({"Total " & groupe.Key, "", "", "", "", Montant(groupe.Sum(Function(f) f.TotalTtc)),
                                Montant(groupe.Sum(Function(f) f.TotalPaye)), Montant(groupe.Sum(Function(f) f.RestePayer))})
                End If
                document.Tableau({"Facture", "Année", "Prestation", "Facturée le", "A payer avant le", "Total TTC", "Payé", "Reste à payer"}, lignes, 5, 6, 7)
            Next

            If _AfficherTotaux Then
                document.Paragraphe(String.Format(Globalization.CultureInfo.CurrentCulture, "Total des impayés : {0} ({1} facture(s))",
                                                  Montant(impayees.Sum(Function(f) f.RestePayer)), impayees.Count))
            End If
        End Sub

        Private Shared Function Ligne(f As Facture) As String()
            Return {f.LibelleNumeroFactureComplet & If(f.NumeroOrdre.HasValue, " (n° " & f.NumeroOrdre.Value.ToString("0000") & ")", ""),
                    f.LibelleAnnee, f.LibelleTypePrestation, JourOuRien(f.DateMiseFacturation), JourOuRien(f.DateLimitePaiement),
                    Montant(f.TotalTtc), Montant(f.TotalPaye), Montant(f.RestePayer)}
        End Function

        Private Shared Function Montant(m As Decimal) As String
            Return m.ToString("C2")
        End Function

        Private Shared Function JourOuRien(d As Date) As String
            Return If(d = Nothing, "", d.ToString("dd/MM/yyyy"))
        End Function

    End Class

End Namespace
