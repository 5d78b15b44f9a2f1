Imports GallaTor.Objets.Core
Imports Lordaren.Core.UI
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>
    ''' Une cotisation facturée (vue dbo.V_FAC_FACTURE_COTISATION : la facture et le complément de cotisation qu'elle
    ''' facture), comme l'édition de masse des cotisations la trouve et l'imprime : une ligne par payeur.
    ''' </summary>
    <Table("dbo.V_FAC_FACTURE_COTISATION", "IdFacture")>
    Public Class VisuFactureCotisation
        Inherits EntiteOrganisme
        Implements ITiersInformation

        ''' <summary>
        ''' Each field backs one column of the view, and each property setter below goes through the
        ''' base class's SetValue instead of assigning the field directly. Setting a field without
        ''' SetValue would bypass whatever the base class does on change.
        ''' </summary>
        Private _IdFacture As Integer
        Private _IdComplementCotisation As Integer
        Private _CodeTypeCotisation As Integer
        Private _CodeAnnee As String
        Private _TypeFacture As String
        ''' <summary>
        ''' Nullable because an invoice may have no Muse title yet. In that case the property
        ''' returns Nothing rather than a zero code.
        ''' </summary>
        Private _CodeMuseTitre As Integer?
        Private _NumeroTiers As String
        Private _Destinataire1 As String
        Private _AdresseVoie As String
        Private _ComplementAdresse As String
        Private _CodePostal As String
        Private _Commune As String
        Private _TotalTtc As Decimal
        Private _TotalPaye As Decimal
        Private _RestePayer As Decimal

        <Column("IdFacture")>
        Public Property IdFacture As Integer
            Get
                Return _IdFacture
            End Get
            Set(value As Integer)
                SetValue(_IdFacture, value)
            End Set
        End Property

        ''' <summary>
        ''' The property name differs from the column name IdComplCotisation. The Column attribute
        ''' alone decides the mapping, so renaming the property leaves the column unchanged.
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

        ''' <summary>
        ''' The year is kept as the string code read from column Annee, not as a number. Compare it
        ''' as text.
        ''' </summary>
        <Column("Annee")>
        Public Property CodeAnnee As String
            Get
                Return _CodeAnnee
            End Get
            Set(value As String)
                SetValue(_CodeAnnee, value)
            End Set
        End Property

        ''' <summary>Le type de la facture (FATYFA) : 'P' prélèvement automatique, les autres par facture.</summary>
        <Column("TypeFacture")>
        Public Property TypeFacture As String
            Get
                Return _TypeFacture
            End Get
            Set(value As String)
                SetValue(_TypeFacture, value)
            End Set
        End Property

        ''' <summary>Le titre Muse émis pour la facture (pour un prélèvement : le titre réalisé), ou Nothing.</summary>
        <Column("CdMuseTitre")>
        Public Property CodeMuseTitre As Integer?
            Get
                Return _CodeMuseTitre
            End Get
            Set(value As Integer?)
                SetValue(_CodeMuseTitre, value)
            End Set
        End Property

        <Column("NumTiers")>
        Public Property NumeroTiers As String
            Get
                Return _NumeroTiers
            End Get
            Set(value As String)
                SetValue(_NumeroTiers, value)
            End Set
        End Property

        <Column("Destinataire1")>
        Public Property Destinataire1 As String
            Get
                Return _Destinataire1
            End Get
            Set(value As String)
                SetValue(_Destinataire1, value)
            End Set
        End Property

        <Column("AdresseVoie")>
        Public Property AdresseVoie As String
            Get
                Return _AdresseVoie
            End Get
            Set(value As String)
                SetValue(_AdresseVoie, value)
            End Set
        End Property

        <Column("ComplementAdresse")>
        Public Property ComplementAdresse As String
            Get
                Return _ComplementAdresse
            End Get
            Set(value As String)
                SetValue(_ComplementAdresse, value)
            End Set
        End Property

        <Column("CodePostal")>
        Public Property CodePostal As String
            Get
                Return _CodePostal
            End Get
            Set(value As String)
                SetValue(_CodePostal, value)
            End Set
        End Property

        <Column("Commune")>
        Public Property Commune As String
            Get
                Return _Commune
            End Get
            Set(value As String)
                SetValue(_Commune, value)
            End Set
        End Property

        ''' <summary>
        ''' The view's NetTTC column is read into TotalTtc. Together with TotalPaye and RestePayer
        ''' below, these are the amounts as the view computes them. Nothing in this class recomputes
        ''' or checks them against each other.
        ''' </summary>
        <Column("NetTTC")>
        Public Property TotalTtc As Decimal
            Get
                Return _TotalTtc
            End Get
            Set(value As Decimal)
                SetValue(_TotalTtc, value)
            End Set
        End Property

        <Column("TotalPaye")>
        Public Property TotalPaye As Decimal
            Get
                Return _TotalPaye
            End Get
            Set(value As Decimal)
                SetValue(_TotalPaye, value)
            End Set
        End Property

        <Column("ResteAPayer")>
        Public Property RestePayer As Decimal
            Get
                Return _RestePayer
            End Get
            Set(value As Decimal)
                SetValue(_RestePayer, value)
            End Set
        End Property

        ''' <summary>
        ''' Reads the backing field and compares it with "P" using the string = operator. A Nothing
        ''' TypeFacture compares as an empty string, so it gives False, as does any other code.
        ''' </summary>
        Public ReadOnly Property EstPrelevement As Boolean
            Get
                Return _TypeFacture = "P"
            End Get
        End Property

        ''' <summary>
        ''' Formats the raw NumTiers through IdentifiantTiers.Formater on each read. This gives
        ''' ITiersInformation the displayed form while NumeroTiers keeps the stored value.
        ''' </summary>
        Public ReadOnly Property IdentifiantTiers As String Implements ITiersInformation.IdentifiantTiers
            Get
                Return Global.Lordaren.Core.Entities.IdentifiantTiers.Formater(_NumeroTiers)
            End Get
        End Property

        ''' <summary>
        ''' The denomination is the invoice's first recipient line from the view. It is not a name
        ''' read from a separate third-party record.
        ''' </summary>
        Public ReadOnly Property DenominationTiers As String Implements ITiersInformation.DenominationTiers
            Get
                Return _Destinataire1
            End Get
        End Property

        ''' <summary>
        ''' Private, so the selection flag is only reachable through ITiersInformation. It forwards
        ''' to the inherited Selected, so the interface and the entity always share one flag.
        ''' </summary>
        Private Property SelectedTiers As Boolean Implements ITiersInformation.Selected
            Get
                Return Selected
            End Get
            Set(value As Boolean)
                Selected = value
            End Set
        End Property

        Public ReadOnly Property TypeCotisation As TypeCotisation
            Get
                ' The loader lambda reads _CodeTypeCotisation when Lie invokes it, and the current
                ' code is also passed as Lie's second argument. A changed code is therefore what
                ' reaches both.
                Return Lie("TypeCotisation", _CodeTypeCotisation, Function() TypeCotisation.Load(_CodeTypeCotisation))
            End Get
        End Property

        ''' <summary>La facture de la cotisation.</summary>
        Public ReadOnly Property Facture As Facture
            Get
                ' The type name must be fully qualified because, inside this class, Facture would
                ' resolve to this property itself. The invoice is obtained through Lie keyed by
                ' _IdFacture.
                Return Lie("Facture", _IdFacture, Function() Global.Lordaren.Facturation.Objets.Facture.Load(_IdFacture))
            End Get
        End Property

        ''' <summary>La cotisation facturée par cette facture, ou Nothing.</summary>
        Public Shared Function Load(idFacture As Integer) As VisuFactureCotisation
            ' Reads the view through a fresh collection filtered on IdFacture, the key named in
            ' the Table attribute. If no row matches, FirstOrDefault gives Nothing. If several
            ' match, the first one filled is returned.
            Dim c As New VisuFactureCotisationCollection
            c.FillWhere("IdFacture = @id", New SqlParameter("@id", idFacture))
            Return c.FirstOrDefault
        End Function

    End Class

    ''' <summary>Des cotisations facturées.</summary>
    Public Class VisuFactureCotisationCollection
        Inherits BaseEntityCollection(Of VisuFactureCotisation)

    End Class

End Namespace
