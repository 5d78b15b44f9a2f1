' Stand-in for GallaTor.TimeDateHelpers.Annee (the maker's framework): the newer year type the selectors use.
Namespace GallaTor.TimeDateHelpers

    ''' <summary>Une année, comparable à un entier.</summary>
    Public Class Annee
        Implements IComparable(Of Annee)

        ''' <summary>Valeur spéciale : toutes les années.</summary>
        Public Shared ReadOnly SpecialAllAnnees As New Annee(0)

        Public ReadOnly Property Value As Integer

        Public Sub New(value As Integer)
            Me.Value = value
        End Sub

        Public ReadOnly Property Notation4Chiffres As String
            Get
                Return Value.ToString("0000", Globalization.CultureInfo.InvariantCulture)
            End Get
        End Property

        Public ReadOnly Property Notation2Chiffres As String
            Get
                Return (Value Mod 100).ToString("00", Globalization.CultureInfo.InvariantCulture)
            End Get
        End Property

        Public ReadOnly Property PremierJour As Date
            Get
                Return New Date(Value, 1, 1)
            End Get
        End Property

        Public Function ToOldAnnee() As Objets.References.Annee
            Return New Objets.References.Annee(Value)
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
            Return Notation4Chiffres
        End Function

        Public Shared Widening Operator CType(a As Annee) As Integer
            Return a.Value
        End Operator

        Public Shared Widening Operator CType(a As Integer) As Annee
            Return New Annee(a)
        End Operator

        Public Shared Widening Operator CType(a As Objets.References.Annee) As Annee
            Return If(a Is Nothing, Nothing, New Annee(a.Value))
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

    End Class

End Namespace
