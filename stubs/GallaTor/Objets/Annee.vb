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

End Namespace
