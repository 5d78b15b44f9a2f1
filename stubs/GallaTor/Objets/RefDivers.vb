' Stand-in for GallaTor.Objets.References.RefDivers (the maker's framework): a coded reference value, stored by the entity that names its table.
Namespace GallaTor.Objets.References

    ''' <summary>Une valeur de référence codée (code, libellé, ordre d'affichage).</summary>
    Public MustInherit Class RefDivers
        Inherits Core.BaseEntity

        <Core.Column("TypeRef")> Public Property TypeRef As String
        <Core.Column("Code")> Public Property Code As String
        <Core.Column("Libelle")> Public Property Libelle As String
        <Core.Column("LibelleCourt")> Public Property LibelleCourt As String
        <Core.Column("ValRef")> Public Property ValRef As String
        <Core.Column("Ordre")> Public Property Ordre As Integer

        Public Overrides Function ToString() As String
            Return Libelle
        End Function

    End Class

End Namespace
