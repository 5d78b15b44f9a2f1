' Stand-in for the maker's Lordaren.Core.UI: the application domains (keys of the domain-specific
' services), what a list of tiers shows of each, and the work behind a bulk edition.
Namespace Lordaren.Core.UI

    ''' <summary>The application domains; services registered per domain are keyed by these.</summary>
    Public Enum LordarenDomainEnum
        Aucun = 0
        Facturation = 1
    End Enum

    ''' <summary>A row about one tiers (number and name), as bulk editions list them; the user unticks those not to print.</summary>
    Public Interface ITiersInformation
        ReadOnly Property IdentifiantTiers As String
        ReadOnly Property DenominationTiers As String
        Property Selected As Boolean
    End Interface

End Namespace

Namespace Lordaren.Core.UI

    ''' <summary>
    ''' The work behind a bulk-edition screen of one domain (registered per LordarenDomainEnum): the
    ''' document models, the mail merge of the chosen one, the rows found and their printing.
    ''' </summary>
    Public Interface IEditionMasseUIWorker

        ''' <summary>The mail merge of the chosen model, or Nothing before one is chosen (or when it has none).</summary>
        ReadOnly Property Publipostage As GallaTor.Objets.Editions.IBasePublipostage

        ''' <summary>The rows the last search found.</summary>
        ReadOnly Property Items As IEnumerable(Of ITiersInformation)

        ''' <summary>The document models of an organisme for a year.</summary>
        Function LoadModeles(organisme As InterServices.Objets.Organisme, annee As GallaTor.TimeDateHelpers.Annee) As IEnumerable(Of GallaTor.Objets.Editions.BaseModeleEdition)

        ''' <summary>Prepares the mail merge of that model (Nothing: none).</summary>
        Sub LoadPublipostage(modele As GallaTor.Objets.Editions.BaseModeleEdition)

        ''' <summary>Prints one document per row.</summary>
        Sub Imprimer(elements As IEnumerable(Of ITiersInformation))

    End Interface

End Namespace
