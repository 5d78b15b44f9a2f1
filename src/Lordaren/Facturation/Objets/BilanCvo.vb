Imports GallaTor.Objets.Core
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>
    ''' Le bilan CVO d'une pièce (cotisation, facture, bordereau, reversement ou transfert de dette ATM) : par espèce,
    ''' le nombre de pièces (têtes, UBE ou forfaits) et le montant HT de CVO qu'elle porte. Il se calcule depuis les
    ''' lignes CVO des factures ; la pièce l'enregistre avec elle (une ligne de FAC_BILAN_CVO par pièce).
    ''' </summary>
    <Table("dbo.FAC_BILAN_CVO", "IdBilanCvo")>
    Public Class BilanCvo
        Inherits BaseEntity

        Private _IdBilanCvo As Integer
        ''' <summary>
        ''' One nullable link per kind of pièce. When Charger creates a bilan it sets only the one
        ''' named by colonneLien, and its lookup for pièces other than factures and cotisations
        ''' requires CdFacture and CdComplCotisation to be empty.
        ''' </summary>
        Private _CodeComplementCotisation As Integer?
        Private _CodeFacture As Integer?
        Private _CodeBordereau As Integer?
        Private _CodeBordereauAtm As Integer?
        Private _CodeTransfertDetteAtm As Integer?
        ''' <summary>
        ''' Set only by SaveToDatabase, not by Calculer or Sommer, so recomputing the figures alone
        ''' does not change it.
        ''' </summary>
        Private _DateMaj As Date
        ''' <summary>
        ''' Counts are Decimal, not Integer, so fractional numbers such as UBE fit. Each species has
        ''' a count and an HT amount, and HasCvo, Calculer and Sommer treat the seven pairs alike.
        ''' </summary>
        Private _BovinNbPieces As Decimal
        Private _BovinHT As Decimal
        Private _OvinNbPieces As Decimal
        Private _OvinHT As Decimal
        Private _CaprinNbPieces As Decimal
        Private _CaprinHT As Decimal
        Private _ForfaitOCNbPieces As Decimal
        Private _ForfaitOCHT As Decimal
        Private _OvinCaprinNbPieces As Decimal
        Private _OvinCaprinHT As Decimal
        Private _EquinNbPieces As Decimal
        Private _EquinHT As Decimal
        Private _VolailleNbPieces As Decimal
        Private _VolailleHT As Decimal

        <Column("IdBilanCvo")>
        Public Property IdBilanCvo As Integer
            Get
                Return _IdBilanCvo
            End Get
            Set(value As Integer)
                SetValue(_IdBilanCvo, value)
            End Set
        End Property

        <Column("CdComplCotisation")>
        Public Property CodeComplementCotisation As Integer?
            Get
                Return _CodeComplementCotisation
            End Get
            Set(value As Integer?)
                SetValue(_CodeComplementCotisation, value)
            End Set
        End Property

        <Column("CdFacture")>
        Public Property CodeFacture As Integer?
            Get
                Return _CodeFacture
            End Get
            Set(value As Integer?)
                SetValue(_CodeFacture, value)
            End Set
        End Property

        <Column("CdBordereau")>
        Public Property CodeBordereau As Integer?
            Get
                Return _CodeBordereau
            End Get
            Set(value As Integer?)
                SetValue(_CodeBordereau, value)
            End Set
        End Property

        <Column("CdBordereauATM")>
        Public Property CodeBordereauAtm As Integer?
            Get
                Return _CodeBordereauAtm
            End Get
            Set(value As Integer?)
                SetValue(_CodeBordereauAtm, value)
            End Set
        End Property

        <Column("CdTransfertDetteAtm")>
        Public Property CodeTransfertDetteAtm As Integer?
            Get
                Return _CodeTransfertDetteAtm
            End Get
            Set(value As Integer?)
                SetValue(_CodeTransfertDetteAtm, value)
            End Set
        End Property

        ''' <summary>Le dernier enregistrement du bilan.</summary>
        <Column("DtMaj")>
        Public Property DateMaj As Date
            Get
                Return _DateMaj
            End Get
            Set(value As Date)
                SetValue(_DateMaj, value)
            End Set
        End Property

        <Column("BovinNbPieces")>
        Public Property BovinNbPieces As Decimal
            Get
                Return _BovinNbPieces
            End Get
            Set(value As Decimal)
                SetValue(_BovinNbPieces, value)
            End Set
        End Property

        <Column("BovinHT")>
        Public Property BovinHT As Decimal
            Get
                Return _BovinHT
            End Get
            Set(value As Decimal)
                SetValue(_BovinHT, value)
            End Set
        End Property

        <Column("OvinNbPieces")>
        Public Property OvinNbPieces As Decimal
            Get
                Return _OvinNbPieces
            End Get
            Set(value As Decimal)
                SetValue(_OvinNbPieces, value)
            End Set
        End Property

        <Column("OvinHT")>
        Public Property OvinHT As Decimal
            Get
                Return _OvinHT
            End Get
            Set(value As Decimal)
                SetValue(_OvinHT, value)
            End Set
        End Property

        <Column("CaprinNbPieces")>
        Public Property CaprinNbPieces As Decimal
            Get
                Return _CaprinNbPieces
            End Get
            Set(value As Decimal)
                SetValue(_CaprinNbPieces, value)
            End Set
        End Property

        <Column("CaprinHT")>
        Public Property CaprinHT As Decimal
            Get
                Return _CaprinHT
            End Get
            Set(value As Decimal)
                SetValue(_CaprinHT, value)
            End Set
        End Property

        <Column("ForfaitOCNbPieces")>
        Public Property ForfaitOCNbPieces As Decimal
            Get
                Return _ForfaitOCNbPieces
            End Get
            Set(value As Decimal)
                SetValue(_ForfaitOCNbPieces, value)
            End Set
        End Property

        <Column("ForfaitOCHT")>
        Public Property ForfaitOCHT As Decimal
            Get
                Return _ForfaitOCHT
            End Get
            Set(value As Decimal)
                SetValue(_ForfaitOCHT, value)
            End Set
        End Property

        <Column("OvinCaprinNbPieces")>
        Public Property OvinCaprinNbPieces As Decimal
            Get
                Return _OvinCaprinNbPieces
            End Get
            Set(value As Decimal)
                SetValue(_OvinCaprinNbPieces, value)
            End Set
        End Property

        <Column("OvinCaprinHT")>
        Public Property OvinCaprinHT As Decimal
            Get
                Return _OvinCaprinHT
            End Get
            Set(value As Decimal)
                SetValue(_OvinCaprinHT, value)
            End Set
        End Property

        <Column("EquinNbPieces")>
        Public Property EquinNbPieces As Decimal
            Get
                Return _EquinNbPieces
            End Get
            Set(value As Decimal)
                SetValue(_EquinNbPieces, value)
            End Set
        End Property

        <Column("EquinHT")>
        Public Property EquinHT As Decimal
            Get
                Return _EquinHT
            End Get
            Set(value As Decimal)
                SetValue(_EquinHT, value)
            End Set
        End Property

        <Column("VolailleNbPieces")>
        Public Property VolailleNbPieces As Decimal
            Get
                Return _VolailleNbPieces
            End Get
            Set(value As Decimal)
                SetValue(_VolailleNbPieces, value)
            End Set
        End Property

        <Column("VolailleHT")>
        Public Property VolailleHT As Decimal
            Get
                Return _VolailleHT
            End Get
            Set(value As Decimal)
                SetValue(_VolailleHT, value)
            End Set
        End Property

        ''' <summary>
        ''' The pièce this bilan belongs to, set by Charger; ForceModified marks it as well.
        ''' </summary>
        Private _Proprietaire As BaseEntity

        ''' <summary>Vrai si la pièce porte de la CVO.</summary>
        Public ReadOnly Property HasCvo As Boolean
            Get
                ' Each of the seven pairs is tested, and a count or an amount that is not zero is
                ' enough, negative values included. Example: a credit with -2 ovins and -8.00 HT
                ' gives True; fourteen zeros give False.
                Return {(_BovinNbPieces, _BovinHT), (_OvinNbPieces, _OvinHT), (_CaprinNbPieces, _CaprinHT), (_ForfaitOCNbPieces, _ForfaitOCHT), (_OvinCaprinNbPieces, _OvinCaprinHT), (_EquinNbPieces, _EquinHT), (_VolailleNbPieces, _VolailleHT)}.Any(Function(e) e.Item1 <> 0 OrElse e.Item2 <> 0)
            End Get
        End Property

        ''' <summary>Le bilan se réenregistre, et sa pièce avec lui, ce qui met sa date à jour.</summary>
        Public Sub ForceModified()
            ' Only Unchanged moves to Modified: an Added bilan stays Added so it is still
            ' inserted, and a Deleted one is not brought back. Marking it Modified without any
            ' value change is what lets SaveToDatabase stamp DateMaj.
            If DataState = DataState.Unchanged Then DataState = DataState.Modified
            ' The owner follows the same rule; without an owner only the bilan is marked.
            If _Proprietaire IsNot Nothing AndAlso _Proprietaire.DataState = DataState.Unchanged Then _Proprietaire.DataState = DataState.Modified
        End Sub

        ''' <summary>Refait les chiffres depuis des lignes de facture et leur mode de décompte.</summary>
        Friend Sub Calculer(lignes As IEnumerable(Of KeyValuePair(Of String, Article)))
            ' Every species starts at zero, so one with no lines ends at zero instead of keeping
            ' its previous figure, and the reads below never miss a key.
            Dim nb As New Dictionary(Of String, Decimal)
            Dim ht As New Dictionary(Of String, Decimal)
            For Each s In {"Bovin", "Ovin", "Caprin", "ForfaitOC", "OvinCaprin", "Equin", "Volaille"}
                nb(s) = 0D
                ht(s) = 0D
            Next
            For Each l In lignes
                ' The key is the mode de décompte of the line; modes that map to no species column
                ' are skipped and count nowhere.
                Dim s = EspeceBilan(l.Key)
                If s Is Nothing Then Continue For
                ' Example: lines whose modes EspeceCvo maps to B (3, 12.00) and BF (1, 5.00) both
                ' go to Bovin, giving 4 pieces and 17.00 HT.
                nb(s) += l.Value.NombreElement
                ht(s) += l.Value.NetHT
            Next
            ' All fourteen figures are written, zeros included, through the property setters
            ' rather than the fields.
            BovinNbPieces = nb("Bovin")
            BovinHT = ht("Bovin")
            OvinNbPieces = nb("Ovin")
            OvinHT = ht("Ovin")
            CaprinNbPieces = nb("Caprin")
            CaprinHT = ht("Caprin")
            ForfaitOCNbPieces = nb("ForfaitOC")
            ForfaitOCHT = ht("ForfaitOC")
            OvinCaprinNbPieces = nb("OvinCaprin")
            OvinCaprinHT = ht("OvinCaprin")
            EquinNbPieces = nb("Equin")
            EquinHT = ht("Equin")
            VolailleNbPieces = nb("Volaille")
            VolailleHT = ht("Volaille")
        End Sub

        ''' <summary>Fait la somme des bilans de plusieurs pièces.</summary>
        Friend Sub Sommer(bilans As IEnumerable(Of BilanCvo))
            ' Nothing entries are dropped before summing, and an empty or all-Nothing input gives
            ' zeros everywhere. Only the figures change; the links, DateMaj and the owner are left
            ' alone.
            Dim l = bilans.Where(Function(b) b IsNot Nothing).ToList
            BovinNbPieces = l.Sum(Function(b) b.BovinNbPieces)
            BovinHT = l.Sum(Function(b) b.BovinHT)
            OvinNbPieces = l.Sum(Function(b) b.OvinNbPieces)
            OvinHT = l.Sum(Function(b) b.OvinHT)
            CaprinNbPieces = l.Sum(Function(b) b.CaprinNbPieces)
            CaprinHT = l.Sum(Function(b) b.CaprinHT)
            ForfaitOCNbPieces = l.Sum(Function(b) b.ForfaitOCNbPieces)
            ForfaitOCHT = l.Sum(Function(b) b.ForfaitOCHT)
            OvinCaprinNbPieces = l.Sum(Function(b) b.OvinCaprinNbPieces)
            OvinCaprinHT = l.Sum(Function(b) b.OvinCaprinHT)
            EquinNbPieces = l.Sum(Function(b) b.EquinNbPieces)
            EquinHT = l.Sum(Function(b) b.EquinHT)
            VolailleNbPieces = l.Sum(Function(b) b.VolailleNbPieces)
            VolailleHT = l.Sum(Function(b) b.VolailleHT)
        End Sub

        ''' <summary>La colonne du bilan d'un mode de décompte CVO, ou Nothing pour un autre mode.</summary>
        Private Shared Function EspeceBilan(mode As String) As String
            ' B and BF both land in Bovin. Any code not listed, including Nothing from EspeceCvo,
            ' falls to Case Else and gives Nothing, which Calculer skips.
            Select Case TypeCotisationArticle.EspeceCvo(mode)
                Case "B", "BF" : Return "Bovin"
                Case "O" : Return "Ovin"
                Case "C" : Return "Caprin"
                Case "ZF" : Return "ForfaitOC"
                Case "OC" : Return "OvinCaprin"
                Case "E" : Return "Equin"
                Case "V" : Return "Volaille"
                Case Else : Return Nothing
            End Select
        End Function

        Public Overrides Function SaveToDatabase() As Boolean
            ' Stamped just before the base save, so the written row carries the time of this save;
            ' Unchanged and Deleted rows keep their date. Date.Now is local time.
            If DataState = DataState.Added OrElse DataState = DataState.Modified Then DateMaj = Date.Now
            Return MyBase.SaveToDatabase()
        End Function

        ''' <summary>Le bilan enregistré de la pièce (colonne de lien et identifiant), ou un nouveau bilan qui s'y rattache.</summary>
        Friend Shared Function Charger(proprietaire As BaseEntity, colonneLien As String, id As Integer) As BilanCvo
            Dim c As New BilanCvoCollection
            ' Le bilan d'une facture ou d'une cotisation peut noter le transfert qui la reprend ; celui d'un bordereau est seul sur sa ligne.
            Dim piece = If(colonneLien = "CdFacture" OrElse colonneLien = "CdComplCotisation", "", " AND CdFacture IS NULL AND CdComplCotisation IS NULL")
            ' colonneLien is placed into the SQL text, so it must be one of the column names
            ' handled below. The row with the lowest IdBilanCvo is kept. Example: CdBordereau and
            ' 42 look for CdBordereau = 42 with CdFacture and CdComplCotisation both NULL.
            c.FillWhere(colonneLien & " = @id" & piece & " ORDER BY IdBilanCvo LIMIT 1", New SqlParameter("@id", id))
            Dim b = c.FirstOrDefault
            ' No row found, so a new bilan is made and linked through the named column. A column
            ' name not in this list leaves the new bilan with no link at all.
            If b Is Nothing Then
                b = New BilanCvo
                Select Case colonneLien
                    Case "CdComplCotisation" : b.CodeComplementCotisation = id
                    Case "CdFacture" : b.CodeFacture = id
                    Case "CdBordereau" : b.CodeBordereau = id
                    Case "CdBordereauATM" : b.CodeBordereauAtm = id
                    Case "CdTransfertDetteAtm" : b.CodeTransfertDetteAtm = id
                End Select
            End If
            ' Set on both paths, so ForceModified can reach the pièce whether the bilan was loaded
            ' or just created.
            b._Proprietaire = proprietaire
            Return b
        End Function

        ''' <summary>Enregistre le bilan d'une pièce s'il a changé ; un nouveau bilan sans CVO ne s'écrit pas.</summary>
        Friend Shared Function Enregistrer(b As BilanCvo) As Boolean
            ' Nothing and an unchanged bilan return True without touching the database.
            If b Is Nothing OrElse Not b.IsDirty Then Return True
            ' A new bilan with all figures at zero is not inserted, yet counts as saved. A stored
            ' bilan whose figures drop to zero is still written, not deleted.
            If b.DataState = DataState.Added AndAlso Not b.HasCvo Then Return True
            ' Goes through the override above, so DateMaj is set before the write.
            Return b.SaveToDatabase()
        End Function

    End Class

    ''' <summary>Des bilans CVO.</summary>
    Public Class BilanCvoCollection
        Inherits BaseEntityCollection(Of BilanCvo)

    End Class

End Namespace
