' Document types with explicit codes 0 to 3, where NonDefini is 0.
Namespace Forms.Compta
    Public Enum TypeFactDoc
        NonDefini = 0
    ' Value du combo
        DetailTitre = 1
        AvisPrelevement = 2
        LettreAbandonCvo = 3
    End Enum
End Namespace
