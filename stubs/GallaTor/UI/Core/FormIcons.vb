' Stand-in for the maker's GallaTor framework, GallaTor.UI.Core: FormIcons, the icons a screen shows beside its status text.
Namespace GallaTor.UI.Core

    ''' <summary>The icon shown beside a status text (0: none).</summary>
    Public Enum FormIcons
        Information = 1
        Processing = 2
        Sablier = 3
        Loupe = 4
        Import = 5
        Ouvrir = 6
        Disquette = 7
        Imprime = 8
        DangerJaune = 9
        CroixRouge = 10
    End Enum

End Namespace
