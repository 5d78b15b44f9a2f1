Imports GallaTor.Objets.Editions
Imports Lordaren.Core.UI
Imports Lordaren.Facturation.Editions
Imports Lordaren.Facturation.Objets
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.UIWorkers

    ''' <summary>Les cotisations qu'une édition de masse retient selon leur facture.</summary>
    Public Enum ModeRechercheMasse
        ''' <summary>Toutes.</summary>
        Tous = 0
        ''' <summary>Les factures, et les prélèvements dont le titre est réalisé.</summary>
        TousPrelOk = 1
        ''' <summary>Les factures seules (pas les prélèvements).</summary>
        Facture = 2
        ''' <summary>Les prélèvements, titre réalisé ou non.</summary>
        PrlvTitreNonTeste = 3
        ''' <summary>Les prélèvements dont le titre est réalisé.</summary>
        PrlvTitreReaL = 4
        ''' <summary>Les prélèvements dont le titre n'est pas réalisé.</summary>
        PrlvTitreNonReal = 5
    End Enum

    ''' <summary>L'édition de masse des cotisations : la recherche des cotisations facturées d'un type.</summary>
    Public Interface IEditionMasseCotisationUIWorker
        Inherits IEditionMasseUIWorker

        ''' <summary>
        ''' Cherche les cotisations facturées (non annulées) du type, dans le département (Aucun : tous), selon le
        ''' mode, des tiers ayant un cheptel des catégories cochées (aucune cochée : tous) ; au plus
        ''' <paramref name="nombreMax"/> (0 : sans limite). Le résultat est dans Items.
        ''' </summary>
        Sub RechercherMasse(nombreMax As Integer, typeCotisation As TypeCotisation, departement As Departement, mode As ModeRechercheMasse,
                            elevHcp As Boolean, elevCpl As Boolean, elevCpv As Boolean, elevCplv As Boolean)

    End Interface

    ''' <summary>Le travail de l'édition de masse de la facturation (service du domaine Facturation).</summary>
    Public Class EditionMasseCotisationUIWorker
        Implements IEditionMasseCotisationUIWorker

        Private _Annee As GallaTor.TimeDateHelpers.Annee
        Private _Items As New List(Of ITiersInformation)

        Public ReadOnly Property Publipostage As IBasePublipostage Implements IEditionMasseUIWorker.Publipostage

        Public ReadOnly Property Items As IEnumerable(Of ITiersInformation) Implements IEditionMasseUIWorker.Items
            Get
                Return _Items
            End Get
        End Property

        ''' <summary>Les modèles de l'organisme (une FacturationModeleEditionCollection).</summary>
        Public Function LoadModeles(organisme As Organisme, annee As GallaTor.TimeDateHelpers.Annee) As IEnumerable(Of BaseModeleEdition) Implements IEditionMasseUIWorker.LoadModeles
            _Annee = annee
            Return FacturationModeleEditionCollection.Load(organisme.IdOrganisme)
        End Function

        Public Sub LoadPublipostage(modele As BaseModeleEdition) Implements IEditionMasseUIWorker.LoadPublipostage
            _Publipostage = modele?.ClassType.CreateInstance(_Annee?.ToOldAnnee)
        End Sub

        Public Sub Imprimer(elements As IEnumerable(Of ITiersInformation)) Implements IEditionMasseUIWorker.Imprimer
            If _Publipostage Is Nothing Then Return
            _Publipostage.ResetPublipostage()
            For Each e In elements
                _Publipostage.AjouterElement(e)
            Next
            _Publipostage.Print()
        End Sub

        Public Sub RechercherMasse(nombreMax As Integer, typeCotisation As TypeCotisation, departement As Departement, mode As ModeRechercheMasse,
                                   elevHcp As Boolean, elevCpl As Boolean, elevCpv As Boolean, elevCplv As Boolean) Implements IEditionMasseCotisationUIWorker.RechercherMasse
            Dim clause As New Text.StringBuilder("CdTypeCotisation = @type AND Annule = 0")
            Dim parametres As New List(Of SqlParameter) From {New SqlParameter("@type", typeCotisation.IdTypeCotisation)}

            Select Case mode
                Case ModeRechercheMasse.TousPrelOk : clause.Append(" AND (TypeFacture <> 'P' OR CdMuseTitre IS NOT NULL)")
                Case ModeRechercheMasse.Facture : clause.Append(" AND TypeFacture <> 'P'")
                Case ModeRechercheMasse.PrlvTitreNonTeste : clause.Append(" AND TypeFacture = 'P'")
                Case ModeRechercheMasse.PrlvTitreReaL : clause.Append(" AND TypeFacture = 'P' AND CdMuseTitre IS NOT NULL")
                Case ModeRechercheMasse.PrlvTitreNonReal : clause.Append(" AND TypeFacture = 'P' AND CdMuseTitre IS NULL")
            End Select

            ' A département by the invoice's postal code; the region stands for both of its départements.
            If departement <> Departement.Aucun Then
                Dim departements = If(departement = Departement.Alsace, {"67", "68"}, {CInt(departement).ToString("00", Globalization.CultureInfo.InvariantCulture)})
                clause.Append(" AND LEFT(CodePostal, 2) = ANY(@departements)")
                parametres.Add(New SqlParameter("@departements", departements))
            End If

            Dim categories As New List(Of String)
            If elevHcp Then categories.Add("HCP")
            If elevCpl Then categories.Add("CPL")
            If elevCpv Then categories.Add("CPV")
            If elevCplv Then categories.Add("CPLV")
            If categories.Count > 0 Then
                clause.Append(" AND EXISTS (SELECT 1 FROM dbo.IS_CHEPTEL ch INNER JOIN dbo.IS_TIERS t ON ch.CdTiers = t.IdTiers WHERE t.Numero = NumTiers AND ch.Categorie = ANY(@categories))")
                parametres.Add(New SqlParameter("@categories", categories.ToArray))
            End If

            clause.Append(" ORDER BY NumTiers, IdFacture")
            If nombreMax > 0 Then
                clause.Append(" LIMIT @max")
                parametres.Add(New SqlParameter("@max", nombreMax))
            End If

            Dim c As New VisuFactureCotisationCollection
            c.FillWhere(clause.ToString, parametres.ToArray)
            For Each ligne In c
                ligne.Selected = True
            Next
            _Items = c.Cast(Of ITiersInformation).ToList
        End Sub

    End Class

End Namespace
