' Stand-in for the maker's Lordaren.Core.UI: the application domains (keys of the domain-specific
' services) and what a list of tiers shows of each.
Namespace Lordaren.Core.UI

    ''' <summary>The application domains; services registered per domain are keyed by these.</summary>
    Public Enum LordarenDomainEnum
        Aucun = 0
        Facturation = 1
    End Enum

    ''' <summary>A row about one tiers (number and name), as bulk editions list them.</summary>
    Public Interface ITiersInformation
        ReadOnly Property IdentifiantTiers As String
        ReadOnly Property DenominationTiers As String
    End Interface

End Namespace
