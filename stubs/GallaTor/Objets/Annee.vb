' Stand-in for GallaTor.Objets.References.Annee (the maker's framework): a calendar year (the "old" year type).
Namespace GallaTor.Objets.References

    ''' <summary>Une année civile.</summary>
    Public Class Annee
        Implements IComparable(Of Annee)

        Public ReadOnly Property Value As Integer

        Public Sub New(value As Integer)
            Me.Value = value
        End Sub

        Public Sub New(d As Date)
            Me.New(d.Year)
        End Sub

        ''' <summary>A year written on four digits, or on two (of the 2000s: "24" is 2024).</summary>
        Public Sub New(notation As String)
            Me.New(If(notation.Trim.Length <= 2, 2000 + CInt(notation), CInt(notation)))
        End Sub

        ''' <summary>The year's number (Value).</summary>
        Public ReadOnly Property AnneeNumber As Integer
            Get
                Return Value
            End Get
        End Property

        ''' <summary>"24" for 2024.</summary>
        Public ReadOnly Property Notation2Chiffres As String
            Get
                Return (Value Mod 100).ToString("00", Globalization.CultureInfo.InvariantCulture)
            End Get
        End Property

        ''' <summary>"2024".</summary>
        Public ReadOnly Property Notation4Chiffres As String
            Get
                Return Value.ToString("0000", Globalization.CultureInfo.InvariantCulture)
            End Get
        End Property

        ''' <summary>The years from first to the next one.</summary>
        Public Shared Function GetAnnees(first As Integer) As List(Of Annee)
            Return GetAnnees(first, Date.Today.Year + 1)
        End Function

        ''' <summary>The years from first to last, both included.</summary>
        Public Shared Function GetAnnees(first As Integer, last As Integer) As List(Of Annee)
            Return Enumerable.Range(first, Math.Max(0, last - first + 1)).Select(Function(y) New Annee(y)).ToList
        End Function

        Public Shared ReadOnly Property CurrentAnnee As Annee
            Get
                Return New Annee(Date.Today.Year)
            End Get
        End Property

        Public ReadOnly Property PremierJour As Date
            Get
                Return New Date(Value, 1, 1)
            End Get
        End Property

        Public Function Copy() As Annee
            Return New Annee(Value)
        End Function

        Public Function ToRenewedAnnee() As TimeDateHelpers.Annee
            Return New TimeDateHelpers.Annee(Value)
        End Function

        Public Function CompareTo(other As Annee) As Integer Implements IComparable(Of Annee).CompareTo
            If other Is Nothing Then Return 1
            Return Value.CompareTo(other.Value)
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim a = TryCast(obj, Annee)
            Return a IsNot Nothing AndAlso a.Value = Value
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return Value
        End Function

        Public Overrides Function ToString() As String
            Return Value.ToString(Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Shared Widening Operator CType(a As Annee) As Integer
            Return a.Value
        End Operator

        Public Shared Operator +(a As Annee, n As Integer) As Annee
            Return New Annee(a.Value + n)
        End Operator

        Public Shared Operator -(a As Annee, n As Integer) As Annee
            Return New Annee(a.Value - n)
        End Operator

        Public Shared Operator =(a As Annee, b As Annee) As Boolean
            If a Is Nothing OrElse b Is Nothing Then Return a Is b
            Return a.Value = b.Value
        End Operator

        Public Shared Operator <>(a As Annee, b As Annee) As Boolean
            Return Not a = b
        End Operator

        Public Shared Operator <(a As Annee, b As Integer) As Boolean
            Return a.Value < b
        End Operator

        Public Shared Operator >(a As Annee, b As Integer) As Boolean
            Return a.Value > b
        End Operator

        Public Shared Operator <=(a As Annee, b As Integer) As Boolean
            Return a.Value <= b
        End Operator

        Public Shared Operator >=(a As Annee, b As Integer) As Boolean
            Return a.Value >= b
        End Operator

        Public Shared Operator <(a As Annee, b As Annee) As Boolean
            Return a.Value < b.Value
        End Operator

        Public Shared Operator >(a As Annee, b As Annee) As Boolean
            Return a.Value > b.Value
        End Operator

        Public Shared Operator <=(a As Annee, b As Annee) As Boolean
            Return a.Value <= b.Value
        End Operator

        Public Shared Operator >=(a As Annee, b As Annee) As Boolean
            Return a.Value >= b.Value
        End Operator

    End Class

    ''' <summary>A list of years.</summary>
    Public Class AnneeCollection
        Inherits List(Of Annee)

        Public Shared Function NewInstance(annees As IEnumerable(Of Annee)) As AnneeCollection
            Dim c As New AnneeCollection
            c.AddRange(annees)
            Return c
        End Function

    End Class

    Public Module AnneeCollectionExtensions

        ''' <summary>The same years as the new year type.</summary>
        <Runtime.CompilerServices.Extension>
        Public Function ToRenewedAnneeCollection(annees As IEnumerable(Of Annee)) As List(Of TimeDateHelpers.Annee)
            Return annees.Select(Function(a) a.ToRenewedAnnee).ToList
        End Function

    End Module

End Namespace
