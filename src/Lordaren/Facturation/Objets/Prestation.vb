Imports GallaTor.Objets.Core
Imports Lordaren.Core.Data
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Une prestation facturable d'une catégorie, valable entre deux dates.</summary>
    <Table("dbo.FAC_PRESTATIONS", "IdPrestation")>
    Public Class Prestation
        Inherits EntiteOrganisme

        ''' <summary>
        ''' While the identifier is 0, EstUtilise answers False without querying.
        ''' </summary>
        Private _IdPrestation As Integer
        Private _CodeCategorie As String
        Private _CodePrestation As String
        Private _LibellePrestation As String
        ''' <summary>
        ''' A separate label used for printing, kept apart from LibellePrestation.
        ''' </summary>
        Private _LibellePrestationForPrint As String
        ''' <summary>
        ''' Stored as a fraction. ValidateRules keeps it between 0 and 1, both bounds included.
        ''' </summary>
        Private _TauxRemisePrelAuto As Decimal
        Private _TypeSpecial As String
        Private _Groupe As String
        Private _DateDebutValidite As Date
        ''' <summary>
        ''' Date.MinValue means the prestation has no end. ValidateRules skips the order check in
        ''' that case.
        ''' </summary>
        Private _DateFinValidite As Date

        <Column("IdPrestation")>
        Public Property IdPrestation As Integer
            Get
                Return _IdPrestation
            End Get
            Set(value As Integer)
                SetValue(_IdPrestation, value)
            End Set
        End Property

        <Column("CdCategorie")>
        Public Property CodeCategorie As String
            Get
                Return _CodeCategorie
            End Get
            Set(value As String)
                SetValue(_CodeCategorie, value)
            End Set
        End Property

        Public Property Categorie As CategoriePrestation
            Get
                ' The category is looked up again on every read, from Organisme and the stored
                ' code. A code of Nothing gives Nothing without any lookup.
                Return If(_CodeCategorie Is Nothing, Nothing, CategoriePrestation.GetCategoriePrestation(Organisme, _CodeCategorie))
            End Get
            Set(value As CategoriePrestation)
                ' La prestation appartient à l'organisme de sa catégorie.
                If value IsNot Nothing Then CodeOrganisme = value.CodeOrganisme
                ' The organisme is copied before the code. Assigning Nothing clears the code but
                ' leaves CodeOrganisme as it was.
                CodeCategorie = value?.IdCategorie
            End Set
        End Property

        <Column("CodePrestation")>
        Public Property CodePrestation As String
            Get
                Return _CodePrestation
            End Get
            Set(value As String)
                SetValue(_CodePrestation, value)
            End Set
        End Property

        <Column("LibellePrestation")>
        Public Property LibellePrestation As String
            Get
                Return _LibellePrestation
            End Get
            Set(value As String)
                SetValue(_LibellePrestation, value)
            End Set
        End Property

        <Column("LibellePrestationForPrint")>
        Public Property LibellePrestationForPrint As String
            Get
                Return _LibellePrestationForPrint
            End Get
            Set(value As String)
                SetValue(_LibellePrestationForPrint, value)
            End Set
        End Property

        ''' <summary>Taux de remise accordé en prélèvement automatique (0,125 pour 12,5 %).</summary>
        <Column("TauxRemisePrelAuto")>
        Public Property TauxRemisePrelAuto As Decimal
            Get
                Return _TauxRemisePrelAuto
            End Get
            Set(value As Decimal)
                SetValue(_TauxRemisePrelAuto, value)
            End Set
        End Property

        <Column("TypeSpecial")>
        Public Property TypeSpecial As String
            Get
                Return _TypeSpecial
            End Get
            Set(value As String)
                ' An empty string is stored as Nothing, so an empty value and a missing value are
                ' held the same way.
                SetValue(_TypeSpecial, If(String.IsNullOrEmpty(value), Nothing, value))
            End Set
        End Property

        <Column("Groupe")>
        Public Property Groupe As String
            Get
                Return _Groupe
            End Get
            Set(value As String)
                ' Same normalisation as TypeSpecial: an empty string becomes Nothing.
                SetValue(_Groupe, If(String.IsNullOrEmpty(value), Nothing, value))
            End Set
        End Property

        <Column("DtDebValidite")>
        Public Property DateDebutValidite As Date
            Get
                Return _DateDebutValidite
            End Get
            Set(value As Date)
                SetValue(_DateDebutValidite, value)
            End Set
        End Property

        ''' <summary>Fin de validité ; DateTime.MinValue : sans fin.</summary>
        <Column("DtFinValidite")>
        Public Property DateFinValidite As Date
            Get
                Return _DateFinValidite
            End Get
            Set(value As Date)
                SetValue(_DateFinValidite, value)
            End Set
        End Property

        ''' <summary>Vrai si une commande porte sur la prestation.</summary>
        Public ReadOnly Property EstUtilise As Boolean
            Get
                If _IdPrestation = 0 Then Return False
                ' Opens a new data worker on each read. CanBeDeleted goes through this query every
                ' time.
                Using db = NewLordarenDataWorker.NewInstance
                    ' Any order row whose CdPrestation holds this identifier makes the prestation
                    ' count as used.
                    Return CLng(db.ExecuteScalar(CommandType.Text, "SELECT COUNT(*) FROM dbo.FAC_CDE_COMMANDE WHERE CdPrestation = @id", New SqlParameter("@id", _IdPrestation))) > 0
                End Using
            End Get
        End Property

        ''' <summary>La prestation de cet identifiant, ou Nothing.</summary>
        Public Shared Function GetPrestation(idPrestation As Integer) As Prestation
            ' Always queries by identifier with no memory, unlike the overload that searches by
            ' organisme and code and keeps its results in a dictionary.
            Dim c As New PrestationCollection
            c.FillWhere("IdPrestation = @id", New SqlParameter("@id", idPrestation))
            ' Gives Nothing when no row has this identifier.
            Return c.FirstOrDefault
        End Function

        Protected Overrides Sub ValidateRules(errors As List(Of String))
            ' The base rules run first, and their messages lead the list.
            MyBase.ValidateRules(errors)
            If String.IsNullOrWhiteSpace(_CodePrestation) Then errors.Add("Le code de la prestation est obligatoire.")
            If String.IsNullOrWhiteSpace(_LibellePrestation) Then errors.Add("Le libellé de la prestation est obligatoire.")
            ' Date.MinValue is the unset value of a Date, so a missing start date is caught.
            If _DateDebutValidite = Date.MinValue Then errors.Add("La date de début de validité est obligatoire.")
            ' An end on the same day as the start passes, giving a one-day validity. An end the
            ' day before the start fails, and an end left at MinValue is not checked.
            If _DateFinValidite <> Date.MinValue AndAlso _DateFinValidite < _DateDebutValidite Then errors.Add("La fin de validité précède son début.")
            ' For example, 0.125 passes, while 1.25 and -0.1 fail. The message speaks in percent,
            ' but the value is checked as a fraction.
            If _TauxRemisePrelAuto < 0 OrElse _TauxRemisePrelAuto > 1 Then errors.Add("Le taux de remise doit être compris entre 0 et 100 %.")
        End Sub

        Protected Overrides Function CanBeDeleted() As Boolean
            ' Deletion is refused while any order refers to the prestation.
            Return Not EstUtilise
        End Function

        Public Overrides Function ToString() As String
            ' Returns the label, which is Nothing for a prestation whose label has not been set.
            Return _LibellePrestation
        End Function

    End Class

    ''' <summary>Une liste de prestations.</summary>
    Partial Public Class PrestationCollection
        Inherits BaseEntityCollection(Of Prestation)

        ''' <summary>Les prestations d'une catégorie.</summary>
        Public Shared Function Load(categorie As CategoriePrestation) As PrestationCollection
            Dim c As New PrestationCollection
            ' Filters on both the organisme and the category identifier, and sorts by
            ' CodePrestation. A Nothing categorie throws when its members are read.
            c.FillWhere("CdOrganisme = @org AND CdCategorie = @cat ORDER BY CodePrestation",
                        New SqlParameter("@org", categorie.CodeOrganisme), New SqlParameter("@cat", categorie.IdCategorie))
            Return c
        End Function

    End Class

End Namespace
