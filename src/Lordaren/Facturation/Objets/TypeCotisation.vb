Imports GallaTor.Objets.Core
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>
    ''' Un type de cotisation d'un organisme pour une campagne : les cotisations de ce type sont éditées en masse avec les
    ''' modèles du type de document <see cref="CompatibleEdition"/> ; <see cref="DepartementSelectionEnum"/> dit si la
    ''' recherche de ces cotisations se restreint à un département.
    ''' </summary>
    <Table("dbo.FAC_TYPE_COTISATION", "IdTypeCotisation")>
    Public Class TypeCotisation
        Inherits EntiteOrganisme

        Private _IdTypeCotisation As Integer
        Private _CodeCampagne As String
        Private _CodeEspece As String
        Private _Libelle As String
        Private _CompatibleEdition As String
        Private _DepartementSelectionEnum As DepartementSelectionEnum

        <Column("IdTypeCotisation")>
        Public Property IdTypeCotisation As Integer
            Get
                Return _IdTypeCotisation
            End Get
            Set(value As Integer)
                SetValue(_IdTypeCotisation, value)
            End Set
        End Property

        ''' <summary>L'année de la campagne sur deux chiffres ("26").</summary>
        <Column("CdCampagne")>
        Public Property CodeCampagne As String
            Get
                Return _CodeCampagne
            End Get
            Set(value As String)
                SetValue(_CodeCampagne, value)
            End Set
        End Property

        ''' <summary>Le code de l'espèce ("BO", "OC"…).</summary>
        <Column("Espece")>
        Public Property CodeEspece As String
            Get
                Return _CodeEspece
            End Get
            Set(value As String)
                SetValue(_CodeEspece, value)
            End Set
        End Property

        <Column("Libelle")>
        Public Property Libelle As String
            Get
                Return _Libelle
            End Get
            Set(value As String)
                SetValue(_Libelle, value)
            End Set
        End Property

        ''' <summary>Le type de document (<see cref="Editions.TypeDocumentEdition"/>) des modèles qui éditent ces cotisations.</summary>
        <Column("CompatibleEdition")>
        Public Property CompatibleEdition As String
            Get
                Return _CompatibleEdition
            End Get
            Set(value As String)
                SetValue(_CompatibleEdition, value)
            End Set
        End Property

        ''' <summary>Si la recherche de ces cotisations porte sur un département : aucun, au choix, obligatoirement.</summary>
        <Column("DepartementSelection")>
        Public Property DepartementSelectionEnum As DepartementSelectionEnum
            Get
                Return _DepartementSelectionEnum
            End Get
            Set(value As DepartementSelectionEnum)
                SetValue(_DepartementSelectionEnum, value)
            End Set
        End Property

        ''' <summary>Le type de cet identifiant, ou Nothing.</summary>
        Public Shared Function Load(idTypeCotisation As Integer) As TypeCotisation
            Dim c As New TypeCotisationCollection
            c.FillWhere("IdTypeCotisation = @id", New SqlParameter("@id", idTypeCotisation))
            Return c.FirstOrDefault
        End Function

    End Class

    ''' <summary>Des types de cotisation.</summary>
    Partial Public Class TypeCotisationCollection
        Inherits BaseEntityCollection(Of TypeCotisation)

        ''' <summary>Les types de cotisation de l'organisme pour la campagne de cette année, par libellé.</summary>
        Public Shared Function Load(annee As GallaTor.TimeDateHelpers.Annee, organisme As Organisme) As TypeCotisationCollection
            Dim c As New TypeCotisationCollection
            c.FillWhere("CdCampagne = @annee AND CdOrganisme = @org ORDER BY Libelle",
                        New SqlParameter("@annee", annee.Notation2Chiffres), New SqlParameter("@org", organisme.IdOrganisme))
            Return c
        End Function

    End Class

End Namespace
