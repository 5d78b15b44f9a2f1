Imports GallaTor.Objets.Core
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Editions

    ''' <summary>Une édition de l'historique telle que les listes la montrent : son rang, son mode, son modèle.</summary>
    Public Class EditHistoViewFact
        Inherits EditHistoFact

        ''' <summary>"Edition" pour le document, "Relance n" pour sa n-ième relance.</summary>
        Public ReadOnly Property LibelleRelance As String
            Get
                Return If(Rang = 0, "Edition", "Relance " & Rang)
            End Get
        End Property

        ''' <summary>"Unitaire" ou "Masse".</summary>
        Public ReadOnly Property LibelleTypeEdition As String
            Get
                Return If(TypeEdition = "M", "Masse", "Unitaire")
            End Get
        End Property

        ''' <summary>Le libellé du modèle.</summary>
        Public ReadOnly Property ModeleTitre As String
            Get
                Return Modele?.Libelle
            End Get
        End Property

        ''' <summary>L'édition elle-même, pour la relancer.</summary>
        Public ReadOnly Property EditHisto As EditHistoFact
            Get
                Return Me
            End Get
        End Property

    End Class

    ''' <summary>Les éditions d'un objet.</summary>
    Public Class EditHistoViewFactCollection
        Inherits BaseEntityCollection(Of EditHistoViewFact)

        ''' <summary>Les éditions d'un objet (de modèles d'un type de document s'il est donné), de la plus ancienne à la plus récente.</summary>
        Public Shared Function Load(typeLien As String, idLien As Integer, Optional typeDocument As String = Nothing) As EditHistoViewFactCollection
            Dim c As New EditHistoViewFactCollection
            Dim ps As New List(Of SqlParameter) From {New SqlParameter("@lien", typeLien), New SqlParameter("@id", idLien)}
            Dim filtre = ""
            If typeDocument IsNot Nothing Then
                filtre = " AND CdEdition IN (SELECT CdEdition FROM dbo.FAC_EDI_MODELE WHERE TypeDocument = @type)"
                ps.Add(New SqlParameter("@type", typeDocument))
            End If
            c.FillWhere("TypeLien = @lien AND ExtLinkID = @id" & filtre & " ORDER BY DtHeEdition, IdEditHisto", ps.ToArray)
            Return c
        End Function

    End Class

End Namespace
