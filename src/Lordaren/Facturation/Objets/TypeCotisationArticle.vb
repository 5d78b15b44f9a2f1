Imports GallaTor.Objets.Core

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Un article qu'un type de cotisation facture : son tarif et la façon d'en compter la quantité.</summary>
    <Table("dbo.FAC_TYPE_COTIS_ARTICLES", "IdTypeCotisationArticle")>
    Public Class TypeCotisationArticle
        Inherits BaseEntity

        Private _IdTypeCotisationArticle As Integer
        Private _CodeTypeCotisation As Integer
        Private _CodeTarifArticle As Integer?
        Private _Rang As Integer
        Private _ModeDecompte As String
        Private _QuantiteFixe As Decimal
        Private _Facultatif As Boolean
        Private _FacultatifActiveDefaut As Boolean

        <Column("IdTypeCotisationArticle")>
        Public Property IdTypeCotisationArticle As Integer
            Get
                Return _IdTypeCotisationArticle
            End Get
            Set(value As Integer)
                SetValue(_IdTypeCotisationArticle, value)
            End Set
        End Property

        <Column("CdTypeCotisation")>
        Public Property CodeTypeCotisation As Integer
            Get
                Return _CodeTypeCotisation
            End Get
            Set(value As Integer)
                SetValue(_CodeTypeCotisation, value)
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

        ''' <summary>Comment se compte la quantité : FIXE (la quantité fixe), NBBOV (les bovins de la cotisation), CVO_B, CVO_BF, CVO_O, CVO_C, CVO_OC, CVO_ZF (la CVO d'une espèce).</summary>
        <Column("ModeDecompte")>
        Public Property ModeDecompte As String
            Get
                Return _ModeDecompte
            End Get
            Set(value As String)
                SetValue(_ModeDecompte, value)
            End Set
        End Property

        <Column("QuantiteFixe")>
        Public Property QuantiteFixe As Decimal
            Get
                Return _QuantiteFixe
            End Get
            Set(value As Decimal)
                SetValue(_QuantiteFixe, value)
            End Set
        End Property

        ''' <summary>L'article n'est facturé que si on le demande.</summary>
        <Column("Facultatif")>
        Public Property Facultatif As Boolean
            Get
                Return _Facultatif
            End Get
            Set(value As Boolean)
                SetValue(_Facultatif, value)
            End Set
        End Property

        ''' <summary>Un article facultatif demandé par défaut.</summary>
        <Column("FacultatifActiveDefaut")>
        Public Property FacultatifActiveDefaut As Boolean
            Get
                Return _FacultatifActiveDefaut
            End Get
            Set(value As Boolean)
                SetValue(_FacultatifActiveDefaut, value)
            End Set
        End Property

        ''' <summary>Le tarif de l'article.</summary>
        Public Property TarifArticle As TarifArticle
            Get
                Return If(CodeTarifArticle.HasValue, TarifArticle.Load(CodeTarifArticle.Value), Nothing)
            End Get
            Set(value As TarifArticle)
                CodeTarifArticle = If(value Is Nothing, CType(Nothing, Integer?), value.IdTarifArticle)
            End Set
        End Property

        ''' <summary>Vrai pour un article de CVO.</summary>
        Public ReadOnly Property ModeDecompteEstCvo As Boolean
            Get
                Return EspeceCvo(ModeDecompte) IsNot Nothing
            End Get
        End Property

        ''' <summary>L'espèce CVO d'un mode de décompte (celle des diminutions : B, BF, O, C, OC, ZF…), ou Nothing pour un autre mode.</summary>
        Friend Shared Function EspeceCvo(mode As String) As String
            If mode Is Nothing OrElse Not mode.StartsWith("CVO_", StringComparison.Ordinal) Then Return Nothing
            Return mode.Substring(4)
        End Function

        ''' <summary>Un nouvel article pareil, pour un autre type.</summary>
        Friend Function Copier() As TypeCotisationArticle
            Return New TypeCotisationArticle With {.CodeTarifArticle = CodeTarifArticle, .ModeDecompte = ModeDecompte, .QuantiteFixe = QuantiteFixe,
                                                    .Facultatif = Facultatif, .FacultatifActiveDefaut = FacultatifActiveDefaut}
        End Function

    End Class

    ''' <summary>Les articles d'un type de cotisation.</summary>
    Public Class TypeCotisationArticleCollection
        Inherits BaseEntityCollection(Of TypeCotisationArticle)

    End Class

End Namespace
