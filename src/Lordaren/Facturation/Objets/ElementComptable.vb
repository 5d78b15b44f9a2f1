Imports GallaTor.Objets.Core
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Un élément du plan d'une comptabilité (secteur de TVA, compte), valable entre deux dates.</summary>
    Public MustInherit Class ElementComptable
        Inherits BaseEntity

        Private _CodeComptabilite As String
        Private _Code As String
        Private _Libelle As String
        Private _DateDebutValidite As DateOnly
        Private _DateFinValidite As DateOnly

        <Column("CdComptabilite")>
        Public Property CodeComptabilite As String
            Get
                Return _CodeComptabilite
            End Get
            Set(value As String)
                SetValue(_CodeComptabilite, value)
            End Set
        End Property

        ''' <summary>Le code de l'élément dans la comptabilité (numéro de compte, référence analytique, code du secteur).</summary>
        <Column("Code")>
        Public Property Code As String
            Get
                Return _Code
            End Get
            Set(value As String)
                SetValue(_Code, value)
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

        <Column("DtDebValidite")>
        Public Property DateDebutValidite As DateOnly
            Get
                Return _DateDebutValidite
            End Get
            Set(value As DateOnly)
                SetValue(_DateDebutValidite, value)
            End Set
        End Property

        ''' <summary>Fin de validité ; une date vide (Nothing) : sans fin.</summary>
        <Column("DtFinValidite")>
        Public Property DateFinValidite As DateOnly
            Get
                Return _DateFinValidite
            End Get
            Set(value As DateOnly)
                SetValue(_DateFinValidite, value)
            End Set
        End Property

        Public Overridable ReadOnly Property LibelleComplet As String
            Get
                Return _Code & " - " & _Libelle
            End Get
        End Property

        Public Function EstValableLe(jour As DateOnly) As Boolean
            Return _DateDebutValidite <= jour AndAlso (_DateFinValidite = DateOnly.MinValue OrElse _DateFinValidite >= jour)
        End Function

        Public Overrides Function ToString() As String
            Return LibelleComplet
        End Function

    End Class

    ''' <summary>Les éléments d'un plan comptable.</summary>
    Public Class ElementComptableCollection(Of T As {ElementComptable, New})
        Inherits BaseEntityCollection(Of T)

        ''' <summary>Les éléments de la comptabilité valables à la date, par code.</summary>
        Public Shared Function Load(jour As DateOnly, compta As Comptabilite) As ElementComptableCollection(Of T)
            Dim c As New ElementComptableCollection(Of T)
            c.FillWhere("CdComptabilite = @compta AND " & TarifArticle.EN_VIGUEUR & " ORDER BY Code",
                        New SqlParameter("@compta", compta.IdComptabilite), New SqlParameter("@date", jour))
            Return c
        End Function

        ''' <summary>L'élément de ce numéro (colonne <paramref name="colonneId"/>), ou Nothing pour 0 ou un numéro inconnu.</summary>
        Friend Shared Function GetElement(colonneId As String, id As Integer) As T
            If id = 0 Then Return Nothing
            Dim c As New ElementComptableCollection(Of T)
            c.FillWhere(colonneId & " = @id", New SqlParameter("@id", id))
            Return c.FirstOrDefault
        End Function

    End Class

    ''' <summary>Un secteur de TVA : un taux de TVA d'une comptabilité.</summary>
    <Table("dbo.FAC_SECTEUR_TVA", "IdSecteurTva")>
    Public Class SecteurTva
        Inherits ElementComptable

        Private _IdSecteurTva As Integer
        Private _TauxTva As Decimal

        <Column("IdSecteurTva")>
        Public Property IdSecteurTva As Integer
            Get
                Return _IdSecteurTva
            End Get
            Set(value As Integer)
                SetValue(_IdSecteurTva, value)
            End Set
        End Property

        ''' <summary>Le taux (0,2 pour 20 %).</summary>
        <Column("TauxTva")>
        Public Property TauxTva As Decimal
            Get
                Return _TauxTva
            End Get
            Set(value As Decimal)
                SetValue(_TauxTva, value)
            End Set
        End Property

        ''' <summary>Le code, le libellé et le taux.</summary>
        Public Overrides ReadOnly Property LibelleComplet As String
            Get
                Return MyBase.LibelleComplet & " (" & _TauxTva.ToString("P2") & ")"
            End Get
        End Property

        Public Shared Function GetSecteurTva(id As Integer) As SecteurTva
            Return ElementComptableCollection(Of SecteurTva).GetElement("IdSecteurTva", id)
        End Function

    End Class

    ''' <summary>Les secteurs de TVA d'une comptabilité (Load : ceux valables à une date).</summary>
    Public Class SecteurTvaCollection
        Inherits ElementComptableCollection(Of SecteurTva)
    End Class

    ''' <summary>Un compte budgétaire (de produit) d'une comptabilité.</summary>
    <Table("dbo.FAC_COMPTE_BUDGETAIRE", "IdCompteBudgetaire")>
    Public Class CompteBudgetaire
        Inherits ElementComptable

        Private _IdCompteBudgetaire As Integer

        <Column("IdCompteBudgetaire")>
        Public Property IdCompteBudgetaire As Integer
            Get
                Return _IdCompteBudgetaire
            End Get
            Set(value As Integer)
                SetValue(_IdCompteBudgetaire, value)
            End Set
        End Property

        Public Shared Function GetCompteBudgetaire(id As Integer) As CompteBudgetaire
            Return ElementComptableCollection(Of CompteBudgetaire).GetElement("IdCompteBudgetaire", id)
        End Function

    End Class

    ''' <summary>Les comptes budgétaires d'une comptabilité (Load : ceux valables à une date).</summary>
    Public Class CompteBudgetaireCollection
        Inherits ElementComptableCollection(Of CompteBudgetaire)
    End Class

    ''' <summary>Une section analytique d'une comptabilité.</summary>
    <Table("dbo.FAC_COMPTE_ANALYTIQUE", "IdCompteAnalytique")>
    Public Class CompteAnalytique
        Inherits ElementComptable

        Private _IdCompteAnalytique As Integer

        <Column("IdCompteAnalytique")>
        Public Property IdCompteAnalytique As Integer
            Get
                Return _IdCompteAnalytique
            End Get
            Set(value As Integer)
                SetValue(_IdCompteAnalytique, value)
            End Set
        End Property

        Public Shared Function GetCompteAnalytique(id As Integer) As CompteAnalytique
            Return ElementComptableCollection(Of CompteAnalytique).GetElement("IdCompteAnalytique", id)
        End Function

    End Class

    ''' <summary>Les sections analytiques d'une comptabilité (Load : celles valables à une date).</summary>
    Public Class CompteAnalytiqueCollection
        Inherits ElementComptableCollection(Of CompteAnalytique)
    End Class

End Namespace
