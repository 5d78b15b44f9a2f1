Namespace Global.Lordaren.Facturation.Objets

    ' Le titre tel que les traitements de maintenance le relisent de Muse.
    Partial Public Class TitreMuse

        ''' <summary>Reprend de Muse ce que le titre doit encore : ses restes (aucun : soldé).</summary>
        Public Sub LoadFromMuse()
            ResteAPayer = Restes.MontantTotal
        End Sub

    End Class

End Namespace
