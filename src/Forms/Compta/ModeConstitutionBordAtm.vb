Namespace Forms.Compta
''' <summary>
''' NonDefini comes first, so it is the zero default of an unset value.
''' </summary>
Public Enum ModeConstitutionBordAtm

    ''' <summary>
    ''' Mode de constitution non d�fini.
    ''' </summary>
    NonDefini

    Bordereaux

    Factures

End Enum
End Namespace
