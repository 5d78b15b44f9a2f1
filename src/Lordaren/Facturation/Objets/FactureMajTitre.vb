Imports GallaTor.Objets.Core
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Les montants d'une facture.</summary>
    Public Class MontantsFacture
        Public Property HT As Decimal
        Public Property Tva As Decimal
        Public Property Ttc As Decimal
    End Class

    ''' <summary>
    ''' Une facture dont on saisit le titre (numéro, date, année) : à l'enregistrement, le titre est créé, modifié,
    ''' ou supprimé quand son numéro est effacé.
    ''' </summary>
    Public Class FactureMajTitre
        Inherits Facture

        ''' <summary>
        ''' Becomes True once LireSaisie has copied the stored title into the three fields below.
        ''' From then on, the getters and setters work on these copies rather than on Titre, and
        ''' SaveToDatabase writes them back. It is reset after a successful save or a Reload.
        ''' </summary>
        Private _Saisie As Boolean
        Private _NumeroTitreSaisi As Integer
        Private _DateTitreSaisie As Date
        Private _CodeAnneeTitreSaisi As String

        ''' <summary>
        ''' Copies the title only on first access, so values already entered through the setters are
        ''' not overwritten by later reads. With no title, the number is 0, the date is Nothing and
        ''' the year is the invoice's own CodeAnnee.
        ''' </summary>
        Private Sub LireSaisie()
            If _Saisie Then Return
            _Saisie = True
            Dim t = Titre
            _NumeroTitreSaisi = If(t Is Nothing, 0, t.NumeroTitre)
            _DateTitreSaisie = If(t Is Nothing, Nothing, t.DateTitre)
            _CodeAnneeTitreSaisi = If(t Is Nothing, CodeAnnee, t.CodeAnneeTitre)
        End Sub

        ''' <summary>
        ''' Shadows hides the base member: code that holds this object typed as Facture reads the
        ''' stored title, not the entered value.
        ''' </summary>
        Public Shadows Property NumeroTitre As Integer
            Get
                LireSaisie()
                Return _NumeroTitreSaisi
            End Get
            Set(value As Integer)
                LireSaisie()
                SetValue(_NumeroTitreSaisi, value)
                ' LibelleNumeroTitre is derived from NumeroTitre, so a change notification is
                ' raised for it as well.
                OnPropertyChanged(NameOf(LibelleNumeroTitre))
            End Set
        End Property

        Public Shadows Property LibelleNumeroTitre As String
            Get
                ' A number of 0 shows as empty text; 125 shows as "125" whatever the culture.
                Return If(NumeroTitre = 0, "", NumeroTitre.ToString(Globalization.CultureInfo.InvariantCulture))
            End Get
            Set(value As String)
                Dim n As Integer
                ' Empty or non-numeric text gives 0, so typing "abc" and saving deletes the title.
                NumeroTitre = If(Integer.TryParse(value, n), n, 0)
            End Set
        End Property

        Public Shadows Property DateTitre As Date
            Get
                LireSaisie()
                Return _DateTitreSaisie
            End Get
            Set(value As Date)
                LireSaisie()
                SetValue(_DateTitreSaisie, value)
                OnPropertyChanged(NameOf(DateTitreNullable))
            End Set
        End Property

        Public Property DateTitreNullable As Date?
            Get
                ' Date.MinValue (Nothing) is exposed as a null Date?.
                Return If(DateTitre = Nothing, CType(Nothing, Date?), DateTitre)
            End Get
            Set(value As Date?)
                ' The time part is dropped, and null becomes Nothing, which LireSaisie also uses
                ' for "no date".
                DateTitre = If(value.HasValue, value.Value.Date, Nothing)
            End Set
        End Property

        ''' <summary>L'année du titre sur deux chiffres.</summary>
        Public Shadows Property CodeAnneeTitre As String
            Get
                LireSaisie()
                Return _CodeAnneeTitreSaisi
            End Get
            Set(value As String)
                LireSaisie()
                SetValue(_CodeAnneeTitreSaisi, value)
            End Set
        End Property

        Public ReadOnly Property Total As MontantsFacture
            Get
                Return New MontantsFacture With {.HT = TotalHT, .Tva = TotalTva, .Ttc = TotalTtc}
            End Get
        End Property

        ''' <summary>Écrit le titre saisi (créé, modifié ou supprimé), puis la facture.</summary>
        Public Overrides Function SaveToDatabase() As Boolean
            ' Only entered values on a Modified invoice touch the title; otherwise only the
            ' invoice row is saved.
            If _Saisie AndAlso DataState = DataState.Modified Then
                Dim t = Titre
                ' A number of 0 removes the title. The invoice is detached from it (CodeMuseTitre
                ' Nothing) and saved before the title is deleted. If that save fails, the method
                ' returns False and the title is left as it was.
                If _NumeroTitreSaisi = 0 Then
                    If t IsNot Nothing Then
                        CodeMuseTitre = Nothing
                        If Not MyBase.SaveToDatabase() Then Return False
                        t.Delete()
                        t.SaveToDatabase()
                    End If
                Else
                    ' A new title takes its organisme, type, TTC total and remaining amount from
                    ' the invoice.
                    If t Is Nothing Then t = New TitreFacture With {.CodeOrganisme = CodeOrganisme, .TypeFacture = TypeFacture, .TotalTtc = TotalTtc, .ResteAPayer = RestePayer}
                    t.NumeroTitre = _NumeroTitreSaisi
                    t.DateTitre = _DateTitreSaisie
                    t.CodeAnneeTitre = _CodeAnneeTitreSaisi
                    ' The title is saved first so that its IdMuseTitre exists for CodeMuseTitre.
                    ' On failure the invoice is not saved and _Saisie stays True, so a retry
                    ' writes the same values.
                    If Not t.SaveToDatabase() Then Return False
                    CodeMuseTitre = t.IdMuseTitre
                End If
                OublierTitre()
            End If
            ' In the removal case the base save runs a second time here. The entered values are
            ' kept until a save succeeds.
            Dim ok = MyBase.SaveToDatabase()
            If ok Then _Saisie = False
            Return ok
        End Function

        Public Overrides Function Reload() As Boolean
            ' Reload discards the entered values; the next property read copies them again from
            ' the reloaded title.
            Dim ok = MyBase.Reload()
            OublierTitre()
            _Saisie = False
            Return ok
        End Function

    End Class

    ''' <summary>Les factures d'une demande ou d'un bordereau, pour la saisie de leurs titres.</summary>
    Public Class FactureMajTitreCollection
        Inherits BaseEntityCollection(Of FactureMajTitre)

        Public Sub New()
        End Sub

        Public Sub New(items As IEnumerable(Of FactureMajTitre))
            MyBase.New(items)
        End Sub

        Public Shared Function NewInstance(items As IEnumerable(Of FactureMajTitre)) As FactureMajTitreCollection
            Return New FactureMajTitreCollection(items)
        End Function

        Public Shared Function Load(demande As DemandeFacturation) As FactureMajTitreCollection
            Dim c As New FactureMajTitreCollection
            c.FillWhere("CdDemandeFact = @id ORDER BY IdFacture", New SqlParameter("@id", demande.IdDemandeFacturation))
            Return c
        End Function

        Public Shared Function Load(bord As Bordereau) As FactureMajTitreCollection
            Dim c As New FactureMajTitreCollection
            ' A bordereau reaches its invoices through its FAC_PAIEMENT rows; an invoice paid
            ' several times on the same bordereau still appears once, because IN filters rather
            ' than joins.
            c.FillWhere("IdFacture IN (SELECT CdFacture FROM dbo.FAC_PAIEMENT WHERE CdBordereau = @id) ORDER BY IdFacture", New SqlParameter("@id", bord.IdBordereau))
            Return c
        End Function

    End Class

End Namespace
