' Stand-in for the maker's GallaTor framework, GallaTor.Objets.Editions.ModeTraitementEtat: how a report
' dialog treats its report.
Namespace GallaTor.Objets.Editions

    ''' <summary>How a report dialog treats its report.</summary>
    Public Enum ModeTraitementEtat
        ''' <summary>No particular treatment.</summary>
        Aucun = 0
        ''' <summary>The report is printed as it is.</summary>
        EditionEtat = 1
        ''' <summary>The report is printed once (slips, requests: a cover page may be asked alone).</summary>
        UniqueImpression = 2
        ''' <summary>The report asks its parameters before it is printed.</summary>
        MTETInitialisationParametres = 3
    End Enum

End Namespace
