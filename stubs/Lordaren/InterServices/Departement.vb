' Stand-in for the maker's Lordaren.InterServices.Objets: the areas of the registry. A département is
' known by its number; a region by 1000 plus its number (1042: Alsace, both départements).
Namespace Lordaren.InterServices.Objets

    Public Enum Departement
        ''' <summary>No area: every département.</summary>
        Aucun = 0
        BasRhin = 67
        HautRhin = 68
        Alsace = 1042
    End Enum

    ''' <summary>Whether a choice of département applies (to a kind of cotisation, to a search).</summary>
    Public Enum DepartementSelectionEnum
        ''' <summary>No département is chosen.</summary>
        Aucune = 0
        ''' <summary>A département may be chosen; none means all.</summary>
        Facultative = 1
        ''' <summary>A département must be chosen.</summary>
        Obligatoire = 2
    End Enum

End Namespace
