Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Le complément de cotisation d'un tiers pour une année : ce que sa facture facture.</summary>
    <Table("dbo.FAC_COMPL_COTISATION", "IdComplCotisation")>
    Public Class Cotisation
        Inherits EntiteOrganisme

        ''' <summary>
        ''' Backing fields for the mapped columns below, each written through SetValue.
        ''' </summary>
        Private _IdComplementCotisation As Integer
        Private _CodeTypeCotisation As Integer
        Private _CodeAnnee As String
        Private _NumeroTiers As String
        Private _SecteurCL As String
        Private _DateValeur As Date
        Private _DateCreation As Date
        Private _Commentaire As String

        ''' <summary>
        ''' This identifier is the key for the Facture link, the bilan and the facture's
        ''' CodeComplementCotisation. It stays 0 until the row exists.
        ''' </summary>
        <Column("IdComplCotisation")>
        Public Property IdComplementCotisation As Integer
            Get
                Return _IdComplementCotisation
            End Get
            Set(value As Integer)
                SetValue(_IdComplementCotisation, value)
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

        ''' <summary>L'année sur deux chiffres ("24").</summary>
        <Column("Annee")>
        Public Property CodeAnnee As String
            Get
                Return _CodeAnnee
            End Get
            Set(value As String)
                SetValue(_CodeAnnee, value)
            End Set
        End Property

        ''' <summary>Le numéro (huit chiffres) du tiers cotisant.</summary>
        <Column("NumeroTiers")>
        Public Property NumeroTiers As String
            Get
                Return _NumeroTiers
            End Get
            Set(value As String)
                SetValue(_NumeroTiers, value)
            End Set
        End Property

        <Column("SecteurCL")>
        Public Property SecteurCL As String
            Get
                Return _SecteurCL
            End Get
            Set(value As String)
                SetValue(_SecteurCL, value)
            End Set
        End Property

        <Column("DtValeur")>
        Public Property DateValeur As Date
            Get
                Return _DateValeur
            End Get
            Set(value As Date)
                SetValue(_DateValeur, value)
            End Set
        End Property

        <Column("DtCreation")>
        Public Property DateCreation As Date
            Get
                Return _DateCreation
            End Get
            Set(value As Date)
                SetValue(_DateCreation, value)
            End Set
        End Property

        <Column("Commentaire")>
        Public Property Commentaire As String
            Get
                Return _Commentaire
            End Get
            Set(value As String)
                SetValue(_Commentaire, value)
            End Set
        End Property

        Public Property Annee As Annee
            Get
                ' An empty or null code reads as Nothing. Otherwise the code is wrapped in an
                ' Annee. For example, "24" becomes an Annee whose Notation4Chiffres feeds
                ' LibelleAnnee.
                Return If(String.IsNullOrEmpty(_CodeAnnee), Nothing, New Annee(_CodeAnnee))
            End Get
            Set(value As Annee)
                ' Assigning Nothing clears CodeAnnee. Otherwise only the two-digit notation is
                ' stored.
                CodeAnnee = value?.Notation2Chiffres
            End Set
        End Property

        Public ReadOnly Property LibelleAnnee As String
            Get
                Return Annee?.Notation4Chiffres
            End Get
        End Property

        Public ReadOnly Property LibelleOrganismeNomCourt As String
            Get
                Return Organisme?.LibelleCourt
            End Get
        End Property

        Public ReadOnly Property FormattedNumeroTiers As String
            Get
                ' Formatting is delegated to IdentifiantTiers.Formater on the raw stored number.
                Return Global.Lordaren.Core.Entities.IdentifiantTiers.Formater(_NumeroTiers)
            End Get
        End Property

        ''' <summary>La facture de la cotisation, lue à la première demande ; Nothing tant qu'elle n'est pas facturée.</summary>
        Public ReadOnly Property Facture As Facture
            Get
                ' With identifier 0 nothing is loaded. Otherwise the read goes through Lie under
                ' the key "Facture" and this identifier, with LoadForCotisation as the loader.
                ' Reload and RegenererFacture call OublierLie with that same key.
                Return If(_IdComplementCotisation = 0, Nothing, Lie("Facture", _IdComplementCotisation, Function() Global.Lordaren.Facturation.Objets.Facture.LoadForCotisation(_IdComplementCotisation)))
            End Get
        End Property

        ''' <summary>La cotisation de cet identifiant, ou Nothing.</summary>
        Public Shared Function Load(idCotisation As Integer) As Cotisation
            ' The lookup is a filtered fill on the key column. FirstOrDefault yields Nothing when
            ' no row matches.
            Dim c As New CotisationCollection
            c.FillWhere("IdComplCotisation = @id", New SqlParameter("@id", idCotisation))
            Return c.FirstOrDefault
        End Function

    End Class

    ''' <summary>Des cotisations.</summary>
    Public Class CotisationCollection
        Inherits BaseEntityCollection(Of Cotisation)

    End Class

    ''' <summary>Ce qui a été fait sur une cotisation, dit à ceux qui l'affichent.</summary>
    Public Class CotisationUpdatedEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Carries the cotisation concerned and the action performed on it. Both are fixed at
        ''' construction and exposed read-only.
        ''' </summary>
        Public Sub New(cotisation As Cotisation, action As ActionRealiseSurObjet)
            CurrentCotisation = cotisation
            Me.Action = action
        End Sub

        Public ReadOnly Property CurrentCotisation As Cotisation
        Public ReadOnly Property Action As ActionRealiseSurObjet

    End Class

End Namespace
