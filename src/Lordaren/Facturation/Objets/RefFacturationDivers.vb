Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Une valeur de référence de la facturation (type de facture, type de paiement, fabricant…).</summary>
    <Table("dbo.FAC_REF_DIVERS", "IdRefDivers")>
    Public Class RefFacturationDivers
        Inherits RefDivers

        <Column("IdRefDivers")>
        Public Property IdRefDivers As Integer

        ''' <summary>La valeur vide, placée en tête des listes où aucun choix est permis.</summary>
        Public Shared ReadOnly Property Empty As RefFacturationDivers
            Get
                Return New RefFacturationDivers With {.Code = "", .Libelle = "", .LibelleCourt = "", .Ordre = Integer.MinValue}
            End Get
        End Property

    End Class

    ''' <summary>Une liste de valeurs de référence.</summary>
    Public Class RefFacturationDiversCollection
        Inherits BaseEntityCollection(Of RefFacturationDivers)

        Public Shared Function NewInstance() As RefFacturationDiversCollection
            Return New RefFacturationDiversCollection
        End Function

        Public Shared Function NewInstance(items As IEnumerable(Of RefFacturationDivers)) As RefFacturationDiversCollection
            Dim c As New RefFacturationDiversCollection
            c.AddRange(items)
            Return c
        End Function

        ''' <summary>Les valeurs d'un type, par ordre.</summary>
        Public Shared Function Load(typeRef As String) As RefFacturationDiversCollection
            Dim c As New RefFacturationDiversCollection
            c.FillWhere("TypeRef = @type ORDER BY Ordre, Code", New SqlParameter("@type", typeRef))
            Return c
        End Function

        ''' <summary>Les valeurs d'un type dont le code est dans la liste, par ordre.</summary>
        Public Shared Function Load(typeRef As String, codes As IEnumerable(Of String)) As RefFacturationDiversCollection
            Dim c As New RefFacturationDiversCollection
            c.FillWhere("TypeRef = @type AND Code = ANY(@codes) ORDER BY Ordre, Code", New SqlParameter("@type", typeRef), New SqlParameter("@codes", codes.ToArray))
            Return c
        End Function

    End Class

End Namespace
