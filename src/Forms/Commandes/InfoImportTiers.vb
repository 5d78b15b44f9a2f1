Namespace Forms.Commandes
''' <summary>
''' Informe sur la structure que doit avoir le fichier excel pour importer une liste de tiers.
''' </summary>

Public Class InfoImportTiers

    ''' <summary>
    ''' Without InitializeComponent the form opens empty, with no labels or pictures.
    ''' </summary>
    Sub New()
        InitializeComponent()
    End Sub

End Class
End Namespace
