Imports GallaTor.Objets.Core
Imports Lordaren.Octagri.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Où en est une facture dans le compte du tiers (la couleur de sa ligne, la case du tableau de compte).</summary>
    Public Enum EtatFacture
        ''' <summary>Pas encore mise en facturation.</summary>
        Attente = 1
        ''' <summary>Statut inconnu.</summary>
        Inconnu = 2
        ''' <summary>Payée au-delà de son montant : le reste est négatif.</summary>
        Impossible = 3
        ''' <summary>Mise en facturation, reste à payer.</summary>
        Impaye = 4
        ''' <summary>Mise en facturation, plus rien à payer.</summary>
        Paye = 5
        Annule = 6
        ''' <summary>Le statut enregistré ne correspond plus aux montants : il est à recalculer.</summary>
        ACalculer = 7
    End Enum

    ''' <summary>Ce que le compte d'un tiers lit d'une facture : son état, son statut tenu à jour, sa cotisation, ses commandes Octagri.</summary>
    Partial Public Class Facture

        Public Const StatutEnFacturation As String = "EF"
        Public Const StatutPaye As String = "PA"
        Public Const StatutAnnule As String = "AN"

        Private _OctagriCleRdo As String

        ''' <summary>La clé de la commande Octagri de la facture (ses articles peuvent en porter d'autres).</summary>
        <Column("OctagriCleRdo")>
        Public Property OctagriCleRdo As String
            Get
                Return _OctagriCleRdo
            End Get
            Set(value As String)
                SetValue(_OctagriCleRdo, value)
            End Set
        End Property

        ''' <summary>Le statut que donnent l'annulation, la mise en facturation et le reste à payer ; une dette transférée à l'ATM (statut D…) le garde tant qu'elle est impayée.</summary>
        Public ReadOnly Property StatutCalcule As String
            Get
                If Annule Then Return StatutAnnule
                If RestePayer > 0 AndAlso If(Statut, "").StartsWith("D", StringComparison.Ordinal) Then Return Statut
                If Not EstMiseFacturation Then Return StatutAFacturer
                Return If(RestePayer > 0, StatutEnFacturation, StatutPaye)
            End Get
        End Property

        ''' <summary>Met le statut en accord avec l'annulation et les montants.</summary>
        Private Sub ActualiserStatut()
            Statut = StatutCalcule
        End Sub

        Public ReadOnly Property Etat As EtatFacture
            Get
                If Annule Then Return EtatFacture.Annule
                If Not {StatutAFacturer, StatutEnFacturation, StatutPaye, StatutAnnule}.Contains(Statut) Then Return EtatFacture.Inconnu
                If Statut <> StatutCalcule Then Return EtatFacture.ACalculer
                If Not EstMiseFacturation Then Return EtatFacture.Attente
                If RestePayer < 0 Then Return EtatFacture.Impossible
                Return If(RestePayer > 0, EtatFacture.Impaye, EtatFacture.Paye)
            End Get
        End Property

        ''' <summary>Mise en facturation, non annulée, avec un reste à payer.</summary>
        Public ReadOnly Property EstImpayee As Boolean
            Get
                Return Not Annule AndAlso EstMiseFacturation AndAlso RestePayer > 0
            End Get
        End Property

        Public ReadOnly Property LibelleStatutCourt As String
            Get
                Return If(Annule, "Annulée", RefFacturationDiversCollection.Load("FASTFA", {Statut}).FirstOrDefault?.LibelleCourt)
            End Get
        End Property

#Region "Cotisation"

        ''' <summary>La cotisation que la facture facture, lue à la première demande ; Nothing sans cotisation.</summary>
        Public ReadOnly Property ComplementCotisation As Cotisation
            Get
                Return If(HasComplementCotisation, Lie("Cotisation", CodeComplementCotisation, Function() Cotisation.Load(CodeComplementCotisation.Value)), Nothing)
            End Get
        End Property

        ''' <summary>La facture d'une cotisation, ou Nothing.</summary>
        Public Shared Function LoadForCotisation(idCotisation As Integer) As Facture
            Dim c As New FactureCollection
            c.FillWhere("CdComplCotisation = @id ORDER BY IdFacture LIMIT 1", New SqlParameter("@id", idCotisation))
            Return c.FirstOrDefault
        End Function

#End Region

#Region "Octagri"

        ''' <summary>Les commandes Octagri de la facture et de ses articles, lues à la première demande.</summary>
        Public ReadOnly Property CommandesOctagri As CommandeOctagriCollection
            Get
                Return Lie("CommandesOctagri", IdFacture, Function() CommandeOctagriCollection.Load(Articles.Select(Function(a) a.OctagriCleRdo).Concat({_OctagriCleRdo})))
            End Get
        End Property

        Public ReadOnly Property HasCommandesOctagri As Boolean
            Get
                Return CommandesOctagri.Count > 0
            End Get
        End Property

#End Region

#Region "Adresse"

        ' L'adresse de la facture sous les noms d'une adresse (IAdresse), pour la comparer à une autre.

        ''' <summary>La civilité : la facture la tient dans la ligne du destinataire.</summary>
        Public ReadOnly Property Civilite As String
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property Nom As String
            Get
                Return Destinataire1
            End Get
        End Property

        Public ReadOnly Property Adresse1 As String
            Get
                Return AdresseVoie
            End Get
        End Property

        Public ReadOnly Property Adresse2 As String
            Get
                Return ComplementAdresse
            End Get
        End Property

#End Region

    End Class

End Namespace
