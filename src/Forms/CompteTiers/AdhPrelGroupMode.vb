' Form modes: NonDefini, creation, creation from a model, group modification or closure.
Namespace Forms.CompteTiers
Friend Enum AdhPrelGroupMode
        NonDefini
        Creation
        CreationSurModele
        ModificationGroupe
        ClotureGroupe
End Enum
End Namespace
