' Stand-in for the maker's GallaTor.Objets.Core enums. Where the code names one meaning under several
' names, those names share one value, so a value set under one name is read under another.
Namespace GallaTor.Objets.Core

    ''' <summary>Mode of an editor: nothing, creating, modifying.</summary>
    Public Enum ModeMajObjet
        Aucun = 0
        AucuneAction = 0
        None = 0
        NonRenseigne = 0
        Vide = 0
        Ajout = 1
        Add = 1
        Ajoute = 1
        Creation = 1
        CreationSaisie = 1
        CreateWithNew = 1
        Insert = 1
        Modif = 2
        Modification = 2
        Modifie = 2
        Modify = 2
        MiseAJour = 2
        Update = 2
    End Enum

    ''' <summary>What was done to an object, as told to those who listen.</summary>
    Public Enum ActionRealiseSurObjet
        None = 0
        Rien = 0
        AucuneAction = 0
        Creation = 1
        Ajout = 1
        Add = 1
        Added = 1
        Insert = 1
        Modification = 2
        Modif = 2
        Modifie = 2
        Maj = 2
        Mise_A_Jour = 2
        Update = 2
        Updated = 2
        Suppression = 3
        Supprime = 3
        Delete = 3
        Removed = 3
        Annulation = 4
        Annule = 4
        Lecture = 5
        Reset = 6
        MisePoubelle = 7
    End Enum

    ''' <summary>State of an object against the database.</summary>
    Public Enum DataState
        Unchanged = 0
        Added = 1
        Modified = 2
        Deleted = 3
        Delete = 3
        Supprime = 3
        Invalid = 4
    End Enum

    ''' <summary>True, False, or no filter.</summary>
    Public Enum TriState
        [True] = -1
        [False] = 0
        UseDefault = -2
        Null = -2
    End Enum

End Namespace
