Namespace Global.Lordaren.Facturation.Editions

    ''' <summary>Les types de documents des cotisations (le CompatibleEdition d'un type de cotisation).</summary>
    Partial Public NotInheritable Class TypeDocumentEdition

        Public Const AppelCotisation As String = "APPCOT"
        Public Const AttestationCotisation As String = "ATTCOT"

    End Class

End Namespace
