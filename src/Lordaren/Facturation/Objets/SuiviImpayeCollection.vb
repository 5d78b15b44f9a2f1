Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Le suivi des impayés de plusieurs tiers : leurs factures, que la liste des impayés regroupe par tiers.</summary>
    Public Class SuiviImpayeCollection
        Inherits FactureCollection

    End Class

End Namespace
