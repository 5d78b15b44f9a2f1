Imports System.ComponentModel
Imports GallaTor.Objets.Core
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Une ligne d'une facture : l'article facturé, sa quantité, ses prix et ses montants, figés à la facturation.</summary>
    <Table("dbo.FAC_ARTICLE", "IdArticle")>
    Public Class Article
        Inherits BaseEntity

        ''' <summary>
        ''' Backing fields for the mapped columns. Each setter below writes through
        ''' BaseEntity.SetValue rather than assigning the field directly, so keep that pattern for
        ''' any column added here.
        ''' </summary>
        Private _IdArticle As Integer
        Private _CodeFacture As Integer
        ''' <summary>
        ''' Nullable: a line may carry no tariff, and the TarifArticle property of the other part of
        ''' the class then returns Nothing.
        ''' </summary>
        Private _CodeTarifArticle As Integer?
        Private _Rang As Integer
        ''' <summary>
        ''' Holds the Libelle column, but the public property is named TarifArticleLibelle, so the
        ''' field, column and property names do not all match.
        ''' </summary>
        Private _Libelle As String
        Private _NombreElement As Decimal
        Private _MontantUnitBrutHT As Decimal
        ''' <summary>
        ''' A fraction, not a percentage: MontantUnitTotalHT multiplies by 1 - TauxRemise, so 0.1
        ''' means a 10 % discount and 1 brings the unit price to zero.
        ''' </summary>
        Private _TauxRemise As Decimal
        Private _TauxTva As Decimal
        Private _NetHT As Decimal
        Private _NetTva As Decimal
        Private _NetTTC As Decimal
        Private _Observations As String
        Private _OctagriCleRdo As String

        <Column("IdArticle")>
        Public Property IdArticle As Integer
            Get
                Return _IdArticle
            End Get
            Set(value As Integer)
                SetValue(_IdArticle, value)
            End Set
        End Property

        <Column("CdFacture")>
        Public Property CodeFacture As Integer
            Get
                Return _CodeFacture
            End Get
            Set(value As Integer)
                SetValue(_CodeFacture, value)
            End Set
        End Property

        <Column("CdTarifArticle")>
        Public Property CodeTarifArticle As Integer?
            Get
                Return _CodeTarifArticle
            End Get
            Set(value As Integer?)
                SetValue(_CodeTarifArticle, value)
            End Set
        End Property

        <Column("Rang")>
        Public Property Rang As Integer
            Get
                Return _Rang
            End Get
            Set(value As Integer)
                SetValue(_Rang, value)
            End Set
        End Property

        ''' <summary>Le libellé du tarif facturé.</summary>
        <Column("Libelle")>
        Public Property TarifArticleLibelle As String
            Get
                Return _Libelle
            End Get
            Set(value As String)
                SetValue(_Libelle, value)
            End Set
        End Property

        <Column("NombreElement")>
        Public Property NombreElement As Decimal
            Get
                Return _NombreElement
            End Get
            Set(value As Decimal)
                SetValue(_NombreElement, value)
            End Set
        End Property

        <Column("MontantUnitBrutHT")>
        Public Property MontantUnitBrutHT As Decimal
            Get
                Return _MontantUnitBrutHT
            End Get
            Set(value As Decimal)
                SetValue(_MontantUnitBrutHT, value)
            End Set
        End Property

        <Column("TauxRemise")>
        Public Property TauxRemise As Decimal
            Get
                Return _TauxRemise
            End Get
            Set(value As Decimal)
                SetValue(_TauxRemise, value)
            End Set
        End Property

        ''' <summary>Le taux de TVA du secteur du tarif à la facturation.</summary>
        <Column("TauxTva")>
        Public Property TarifArticleTauxTva As Decimal
            Get
                Return _TauxTva
            End Get
            Set(value As Decimal)
                SetValue(_TauxTva, value)
            End Set
        End Property

        <Column("NetHT")>
        Public Property NetHT As Decimal
            Get
                Return _NetHT
            End Get
            Set(value As Decimal)
                SetValue(_NetHT, value)
            End Set
        End Property

        <Column("NetTva")>
        Public Property NetTva As Decimal
            Get
                Return _NetTva
            End Get
            Set(value As Decimal)
                SetValue(_NetTva, value)
            End Set
        End Property

        <Column("NetTTC")>
        Public Property NetTTC As Decimal
            Get
                Return _NetTTC
            End Get
            Set(value As Decimal)
                SetValue(_NetTTC, value)
            End Set
        End Property

        <Column("Observations")>
        Public Property Observations As String
            Get
                Return _Observations
            End Get
            Set(value As String)
                SetValue(_Observations, value)
            End Set
        End Property

        <Column("OctagriCleRdo")>
        Public Property OctagriCleRdo As String
            Get
                Return _OctagriCleRdo
            End Get
            Set(value As String)
                SetValue(_OctagriCleRdo, value)
            End Set
        End Property

        ''' <summary>Le prix unitaire HT remisé, au millième.</summary>
        Public ReadOnly Property MontantUnitTotalHT As Decimal
            Get
                ' Derived on each read from the two fields and rounded to three decimals, half
                ' away from zero. Example: 12.3456 with TauxRemise 0.1 gives 11.11104, returned as
                ' 11.111. With no discount, 10.0005 gives 10.001, where banker's rounding would
                ' give 10.000.
                Return Math.Round(_MontantUnitBrutHT * (1D - _TauxRemise), 3, MidpointRounding.AwayFromZero)
            End Get
        End Property

        Public ReadOnly Property LibelleNetHT As String
            Get
                ' Formats with two decimals and the currency symbol of the current culture, so the
                ' text depends on the culture of the thread that reads it.
                Return _NetHT.ToString("C2")
            End Get
        End Property

        Public ReadOnly Property LibelleNetTva As String
            Get
                Return _NetTva.ToString("C2")
            End Get
        End Property

        Public ReadOnly Property LibelleNetTtc As String
            Get
                Return _NetTTC.ToString("C2")
            End Get
        End Property

        ''' <summary>La ligne de facture d'une ligne de commande : prix, remise et TVA du tarif, montants de la ligne.</summary>
        Friend Sub Reprendre(ligne As CdeArticle, rang As Integer)
            ' Me is needed here: the parameter rang has the same name as the property and VB
            ' ignores case, so without Me the parameter would be assigned to itself.
            Me.Rang = rang
            ' Only the tariff, label, quantity, prices, rates, amounts and observations are
            ' copied. IdArticle, CodeFacture and OctagriCleRdo are left as they are, so the caller
            ' links the line to its invoice.
            CodeTarifArticle = ligne.CodeTarifArticle
            TarifArticleLibelle = ligne.TarifArticleLibelle
            NombreElement = ligne.NombreElement
            MontantUnitBrutHT = ligne.MontantUnitBrutHT
            TauxRemise = ligne.TauxRemise
            TarifArticleTauxTva = ligne.TarifArticleTauxTva
            ' Net is read once, so the three amounts come from the same value. The amounts are
            ' taken from the order line as they are, not recomputed from MontantUnitTotalHT.
            Dim net = ligne.Net
            NetHT = net.HT
            NetTva = net.Tva
            NetTTC = net.TTC
            Observations = ligne.Observations
        End Sub

    End Class

    ''' <summary>Les lignes d'une facture.</summary>
    Public Class ArticleCollection
        Inherits BaseEntityCollection(Of Article)

        Public Shared Function Load(idFacture As Integer) As ArticleCollection
            Dim c As New ArticleCollection
            ' The ORDER BY travels inside the where text. IdArticle breaks ties, so lines with the
            ' same Rang keep a fixed order. An invoice with no lines gives an empty collection,
            ' not Nothing.
            c.FillWhere("CdFacture = @f ORDER BY Rang, IdArticle", New SqlParameter("@f", idFacture))
            Return c
        End Function

        Public ReadOnly Property ActiveItems As List(Of Article)
            Get
                ' Lines whose DataState is Deleted are still in the collection, and this filters
                ' them out. A new list is built on each read, so adding to or removing from it
                ' does not change the collection.
                Return Me.Where(Function(a) a.DataState <> DataState.Deleted).ToList
            End Get
        End Property

    End Class

End Namespace
