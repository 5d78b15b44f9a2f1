' Stand-in for the maker's GallaTor framework, GallaTor.Objets.Editions.BaseEditHisto: one entry of an edition
' history, the base of the product's own history entries (which name the table and add their rules).
Imports GallaTor.Objets.Core

Namespace GallaTor.Objets.Editions

    ''' <summary>
    ''' A document printed by a model for one object: the model's code (CdEdition), the object's id
    ''' (ExtLinkID), its rank (0 for the document itself, n for its n-th reminder), when and by whom.
    ''' </summary>
    Public MustInherit Class BaseEditHisto
        Inherits BaseEntity

        Private _Id As Integer
        Private _CodeModele As Integer
        Private _ExtLinkID As Integer
        Private _Rang As Integer
        Private _DateHeureEdition As Date
        Private _UserEdition As String

        <Column("IdEditHisto")>
        Public Property Id As Integer
            Get
                Return _Id
            End Get
            Set(value As Integer)
                SetValue(_Id, value)
            End Set
        End Property

        ''' <summary>The code of the model that printed the document.</summary>
        <Column("CdEdition")>
        Public Property CodeModele As Integer
            Get
                Return _CodeModele
            End Get
            Set(value As Integer)
                SetValue(_CodeModele, value)
            End Set
        End Property

        ''' <summary>The id of the object the document was printed for.</summary>
        <Column("ExtLinkID")>
        Public Property ExtLinkID As Integer
            Get
                Return _ExtLinkID
            End Get
            Set(value As Integer)
                SetValue(_ExtLinkID, value)
            End Set
        End Property

        ''' <summary>0 for the document itself, n for its n-th reminder.</summary>
        <Column("Rang")>
        Public Property Rang As Integer
            Get
                Return _Rang
            End Get
            Set(value As Integer)
                SetValue(_Rang, value)
            End Set
        End Property

        ''' <summary>When the document was first printed.</summary>
        <Column("DtHeEdition")>
        Public Property DateHeureEdition As Date
            Get
                Return _DateHeureEdition
            End Get
            Set(value As Date)
                SetValue(_DateHeureEdition, value)
            End Set
        End Property

        ''' <summary>The login of the user who printed it.</summary>
        <Column("UserEdition")>
        Public Property UserEdition As String
            Get
                Return _UserEdition
            End Get
            Set(value As String)
                SetValue(_UserEdition, value)
            End Set
        End Property

    End Class

End Namespace
