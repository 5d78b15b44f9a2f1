Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ' La ligne de facture dont les traitements de maintenance changent le tarif.
    Partial Public Class Article

        ''' <summary>Le tarif de la ligne.</summary>
        Public Property TarifArticle As TarifArticle
            Get
                Return If(CodeTarifArticle.HasValue, TarifArticle.Load(CodeTarifArticle.Value), Nothing)
            End Get
            Set(value As TarifArticle)
                CodeTarifArticle = If(value Is Nothing, CType(Nothing, Integer?), value.IdTarifArticle)
            End Set
        End Property

    End Class

    Partial Public Class TarifArticle

        ''' <summary>Le tarif de cet identifiant, ou Nothing.</summary>
        Public Shared Function Load(idTarifArticle As Integer) As TarifArticle
            Dim c As New TarifArticleCollection
            c.FillWhere("IdTarifArticle = @id", New SqlParameter("@id", idTarifArticle))
            Return c.FirstOrDefault
        End Function

        ''' <summary>Le tarif d'une référence donnée par son numéro écrit en texte, en vigueur au jour donné, ou Nothing.</summary>
        Public Shared Function Load(jour As DateOnly, codeOrganisme As String, codeCategorie As String, codeReference As String) As TarifArticle
            Dim reference As Integer
            If Not Integer.TryParse(codeReference, reference) Then Return Nothing
            Return Load(jour, codeOrganisme, codeCategorie, reference)
        End Function

        Public Shared Function Load(jour As Date, codeOrganisme As String, codeCategorie As String, codeReference As String) As TarifArticle
            Return Load(DateOnly.FromDateTime(jour), codeOrganisme, codeCategorie, codeReference)
        End Function

    End Class

End Namespace
