' Stand-in for the maker's GallaTor.Domain.Entities.IAdresse: a postal address (addressee and lines),
' as the registry's tiers and the Octagri companies give them.
Namespace GallaTor.Domain.Entities

    Public Interface IAdresse
        ReadOnly Property Civilite As String
        ReadOnly Property Nom As String
        ReadOnly Property Adresse1 As String
        ReadOnly Property Adresse2 As String
        ReadOnly Property CodePostal As String
        ReadOnly Property Commune As String
        ReadOnly Property Pays As String
    End Interface

End Namespace
