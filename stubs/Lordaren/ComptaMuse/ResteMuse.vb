' Stand-in for the maker's Lordaren.ComptaMuse.Objets: a remain of the Muse remains file once kept
' (dbo.FAC_MUSE_RESTE, integrated into the title it names), the form of a Muse lettrage, whether a title is
' synchronised with Muse and what the remains make of a title.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports GallaTor.Objets.Core
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Lordaren.ComptaMuse.Objets

    ''' <summary>Whether a title is synchronised with Muse (0: to be sent again).</summary>
    Public Enum IndicateurSynchroTitreMuse
        NonSynchroMuse = 0
        TitreSynchroMuse = 1
    End Enum

    ''' <summary>What the remains file makes of a title.</summary>
    Public Enum ActionTitreMuse
        Aucune = 0
        ''' <summary>No remain any more: the title is settled.</summary>
        SoldeeTotalement = 1
        ''' <summary>Still owed, and no reminder sent yet.</summary>
        RelanceEnAttente = 2
        ''' <summary>Still owed, a reminder already sent.</summary>
        RelanceDejaLancee = 3
    End Enum

    ''' <summary>A remain of a title in Muse: what is still owed on the title of that lettrage.</summary>
    <Table("dbo.FAC_MUSE_RESTE", "IdMuseReste")>
    Public Class ResteMuse
        Inherits BaseEntity

        ' A Muse lettrage: "T", the title's year on two digits, "-", its number on six digits ("T24-000123");
        ' in a ledger that gathers others, the titles of the others carry their ledger first ("CAB/T24-000123").
        Private Shared ReadOnly FormeLettrage As New Regex("^(?:[A-Z]{3}/)?T(\d{2})-(\d+)$", RegexOptions.CultureInvariant)

        Private _IdMuseReste As Integer
        Private _CodeTitre As Integer?
        Private _CodeComptabilite As String
        Private _MuseLettrage As String
        Private _MuseNatureTiers As String
        Private _MuseCodeTiers As String
        Private _Montant As Decimal

        Public Sub New()
        End Sub

        Public Sub New(import As ResteMuseImport)
            ArgumentNullException.ThrowIfNull(import, NameOf(import))
            CodeComptabilite = import.CodeComptabilite
            MuseLettrage = import.Lettrage
            MuseNatureTiers = import.NatureTiers
            MuseCodeTiers = import.CodeTiers
            Montant = import.ResteAPayer
        End Sub

        <Column("IdMuseReste")>
        Public Property IdMuseReste As Integer
            Get
                Return _IdMuseReste
            End Get
            Set(value As Integer)
                SetValue(_IdMuseReste, value)
            End Set
        End Property

        ''' <summary>The title the remain was integrated into.</summary>
        <Column("CdMuseTitre")>
        Public Property CodeTitre As Integer?
            Get
                Return _CodeTitre
            End Get
            Set(value As Integer?)
                SetValue(_CodeTitre, value)
            End Set
        End Property

        <Column("CdComptabilite")>
        Public Property CodeComptabilite As String
            Get
                Return _CodeComptabilite
            End Get
            Set(value As String)
                SetValue(_CodeComptabilite, value)
            End Set
        End Property

        <Column("Lettrage")>
        Public Property MuseLettrage As String
            Get
                Return _MuseLettrage
            End Get
            Set(value As String)
                SetValue(_MuseLettrage, value)
            End Set
        End Property

        <Column("NatureTiers")>
        Public Property MuseNatureTiers As String
            Get
                Return _MuseNatureTiers
            End Get
            Set(value As String)
                SetValue(_MuseNatureTiers, value)
            End Set
        End Property

        <Column("CodeTiers")>
        Public Property MuseCodeTiers As String
            Get
                Return _MuseCodeTiers
            End Get
            Set(value As String)
                SetValue(_MuseCodeTiers, value)
            End Set
        End Property

        ''' <summary>What is still owed.</summary>
        <Column("ResteAPayer")>
        Public Property Montant As Decimal
            Get
                Return _Montant
            End Get
            Set(value As Decimal)
                SetValue(_Montant, value)
            End Set
        End Property

        ''' <summary>The ledger of the remain, or Nothing when its code is unknown.</summary>
        Public ReadOnly Property Comptabilite As Comptabilite
            Get
                Return If(String.IsNullOrEmpty(_CodeComptabilite), Nothing, Comptabilite.GetComptabilite(_CodeComptabilite))
            End Get
        End Property

        ''' <summary>The year (two digits) of the title the lettrage names, once DeterminerTitre has read it.</summary>
        Public ReadOnly Property AnneeTitre As String

        ''' <summary>The number of the title the lettrage names (0: the lettrage names none).</summary>
        Public ReadOnly Property NumeroTitre As Integer

        ''' <summary>Reads from the lettrage the year and number of the title the remain is owed on.</summary>
        Public Sub DeterminerTitre()
            Dim m = FormeLettrage.Match(If(_MuseLettrage, String.Empty).Trim)
            If m.Success Then
                _AnneeTitre = m.Groups(1).Value
                _NumeroTitre = Integer.Parse(m.Groups(2).Value, CultureInfo.InvariantCulture)
            Else
                _AnneeTitre = Nothing
                _NumeroTitre = 0
            End If
        End Sub

        ''' <summary>The Muse lettrage of a title; <paramref name="comptabilite"/> is given for a title of another ledger than the one that gathers them.</summary>
        Public Shared Function FormaterLettrage(codeAnnee As String, numero As Integer, Optional comptabilite As String = Nothing) As String
            Dim l = "T" & codeAnnee & "-" & numero.ToString("000000", CultureInfo.InvariantCulture)
            Return If(String.IsNullOrEmpty(comptabilite), l, comptabilite & "/" & l)
        End Function

    End Class

    ''' <summary>The remains of a title.</summary>
    Public Class ResteMuseCollection
        Inherits BaseEntityCollection(Of ResteMuse)

        Public Shared Function NewInstance() As ResteMuseCollection
            Return New ResteMuseCollection
        End Function

        ''' <summary>The remains integrated into that title.</summary>
        Public Shared Function Load(idTitre As Integer) As ResteMuseCollection
            Dim c As New ResteMuseCollection
            c.FillWhere("CdMuseTitre = @t ORDER BY IdMuseReste", New SqlParameter("@t", idTitre))
            Return c
        End Function

        ''' <summary>What is owed on the remains not deleted.</summary>
        Public ReadOnly Property MontantTotal As Decimal
            Get
                Return Enumerable.Where(Me, Function(r) r.DataState <> DataState.Deleted).Sum(Function(r) r.Montant)
            End Get
        End Property

    End Class

End Namespace
