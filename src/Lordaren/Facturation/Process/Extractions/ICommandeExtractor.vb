Imports GallaTor.Objets.References
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports Lordaren.Facturation.Objets
Imports Lordaren.InterServices.Objets

Namespace Global.Lordaren.Facturation.Process.Extractions

    ''' <summary>
    ''' Une extraction de commandes : pour une prestation, chercher ce qu'il y a à commander une année (et une période),
    ''' le présenter ligne par ligne avec ses erreurs, puis créer les commandes des lignes choisies. L'écran qui la
    ''' conduit s'y connecte pendant la recherche pour en suivre l'avancement.
    ''' </summary>
    Public Interface ICommandeExtractor
        Inherits IUserInterfaceComplientEvents

        ''' <summary>La prestation commandée ; Nothing quand l'extraction n'en a pas trouvé.</summary>
        ReadOnly Property Prestation As Prestation
        ''' <summary>L'organisme de la prestation.</summary>
        ReadOnly Property Organisme As Organisme
        ''' <summary>Les années (campagnes) où l'on peut extraire.</summary>
        ReadOnly Property Annees As AnneeCollection
        ''' <summary>La période que portent les commandes (Aucune : pas de période).</summary>
        ReadOnly Property PeriodeFacturation As TypePeriodeFacturation
        ''' <summary>La recherche se restreint aux catégories de cheptel cochées (HCP, CPL, CPV, CPLV).</summary>
        ReadOnly Property UseCategorieCheptelPanel As Boolean
        ''' <summary>Les lignes portent des erreurs à montrer.</summary>
        ReadOnly Property ShowErrorsPanel As Boolean

        ''' <summary>Les colonnes des lignes (nom de la propriété, titre, type, lecture seule).</summary>
        Function FieldsInfo(annee As Annee, periode As String) As IEnumerable(Of DataColumn)
        ''' <summary>Les lignes de la dernière recherche.</summary>
        ReadOnly Property Data As IList
        ReadOnly Property NombreTotal As Integer
        ReadOnly Property NombreSelectionne As Integer

        ''' <summary>
        ''' Cherche ce qu'il y a à commander pour l'année et la période, dans le département (Aucun : ceux de l'organisme),
        ''' au plus maximum lignes (0 : toutes), des catégories de cheptel cochées.
        ''' </summary>
        Sub Rechercher(annee As Annee, periode As String, departement As Departement, maximum As Integer,
                       hcp As Boolean, cpl As Boolean, cpv As Boolean, cplv As Boolean)
        ''' <summary>Crée les commandes des lignes choisies pour l'année et la période.</summary>
        Sub GenerateCommandes(annee As Annee, periode As String)
        Sub ClearData()
        Sub SelectAll()
        Sub SelectNone()

    End Interface

End Namespace
