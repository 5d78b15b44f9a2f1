Imports GallaTor.Objets.Core
Imports GallaTor.Objets.Editions
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Editions

    ''' <summary>Les types de documents des modèles d'édition.</summary>
    Public NotInheritable Class TypeDocumentEdition

        Private Sub New()
        End Sub

        Public Const Recu As String = "RECU"
        Public Const LettreAnomalieCheque As String = "ANOCHQ"
        Public Const BonFabricant As String = "BONFAB"
        Public Const DetailTitre As String = "DETTIT"
        Public Const AvisPrelevement As String = "AVIPRL"
        Public Const LettreAbandonCvo As String = "LETCVO"
        Public Const AdhesionPrelAuto As String = "ADHPRL"
        Public Const AvenantPrelAuto As String = "AVEPRL"
        Public Const Relance As String = "RELANC"

    End Class

    ''' <summary>Un modèle de document d'un organisme, imprimé par publipostage.</summary>
    <Table("dbo.FAC_EDI_MODELE", "CdEdition")>
    Public Class FacturationModeleEdition
        Inherits BaseModeleEdition

        Private _CodeOrganisme As String
        Private _TypeDocument As String
        Private _CanEditRelance As Boolean
        Private _HasReedition As Boolean

        <Column("CdOrganisme")>
        Public Property CodeOrganisme As String
            Get
                Return _CodeOrganisme
            End Get
            Set(value As String)
                SetValue(_CodeOrganisme, value)
            End Set
        End Property

        ''' <summary>Le type de document (<see cref="TypeDocumentEdition"/>).</summary>
        <Column("TypeDocument")>
        Public Property TypeDocument As String
            Get
                Return _TypeDocument
            End Get
            Set(value As String)
                SetValue(_TypeDocument, value)
            End Set
        End Property

        ''' <summary>Vrai si une relance peut être imprimée à partir d'une édition de ce modèle.</summary>
        <Column("EstRelancable")>
        Public Property CanEditRelance As Boolean
            Get
                Return _CanEditRelance
            End Get
            Set(value As Boolean)
                SetValue(_CanEditRelance, value)
            End Set
        End Property

        ''' <summary>Vrai si une édition de ce modèle peut être réimprimée.</summary>
        <Column("AvecReedition")>
        Public Property HasReedition As Boolean
            Get
                Return _HasReedition
            End Get
            Set(value As Boolean)
                SetValue(_HasReedition, value)
            End Set
        End Property

        ''' <summary>Le modèle de ce code, ou Nothing.</summary>
        Public Shared Function GetModele(code As Integer) As FacturationModeleEdition
            Dim c As New FacturationModeleEditionCollection
            c.FillWhere("CdEdition = @code", New SqlParameter("@code", code))
            Return c.FirstOrDefault
        End Function

        ''' <summary>Le modèle d'un type de document pour un organisme, ou Nothing s'il n'en a pas.</summary>
        Public Shared Function GetModele(codeOrganisme As String, typeDocument As String) As FacturationModeleEdition
            Return FacturationModeleEditionCollection.Load(codeOrganisme, typeDocument).FirstOrDefault
        End Function

    End Class

    ''' <summary>Des modèles d'édition.</summary>
    Public Class FacturationModeleEditionCollection
        Inherits BaseEntityCollection(Of FacturationModeleEdition)

        ''' <summary>Les modèles d'un organisme (d'un type de document s'il est donné), par code.</summary>
        Public Shared Function Load(codeOrganisme As String, Optional typeDocument As String = Nothing) As FacturationModeleEditionCollection
            Dim c As New FacturationModeleEditionCollection
            If typeDocument Is Nothing Then
                c.FillWhere("CdOrganisme = @org ORDER BY CdEdition", New SqlParameter("@org", codeOrganisme))
            Else
                c.FillWhere("CdOrganisme = @org AND TypeDocument = @type ORDER BY CdEdition", New SqlParameter("@org", codeOrganisme), New SqlParameter("@type", typeDocument))
            End If
            Return c
        End Function

    End Class

End Namespace
