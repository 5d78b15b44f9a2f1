' Stand-in for System.DateOnly, an API of newer .NET that net48 lacks: a date without a time of day.
Namespace System

    ''' <summary>A calendar date without a time of day.</summary>
    Public Structure DateOnly
        Implements IComparable(Of DateOnly), IComparable, IEquatable(Of DateOnly), IFormattable

        Private ReadOnly _Value As Date

        Public Sub New(year As Integer, month As Integer, day As Integer)
            _Value = New Date(year, month, day)
        End Sub

        Public Shared ReadOnly Property MinValue As DateOnly
            Get
                Return FromDateTime(Date.MinValue)
            End Get
        End Property

        Public Shared ReadOnly Property MaxValue As DateOnly
            Get
                Return FromDateTime(Date.MaxValue)
            End Get
        End Property

        Public Shared Function FromDateTime(d As Date) As DateOnly
            Return New DateOnly(d.Year, d.Month, d.Day)
        End Function

        Public Function ToDateTime(time As TimeOnly) As Date
            Return _Value.Date.Add(time.ToTimeSpan())
        End Function

        Public ReadOnly Property Year As Integer
            Get
                Return _Value.Year
            End Get
        End Property

        Public ReadOnly Property Month As Integer
            Get
                Return _Value.Month
            End Get
        End Property

        Public ReadOnly Property Day As Integer
            Get
                Return _Value.Day
            End Get
        End Property

        Public ReadOnly Property DayOfWeek As DayOfWeek
            Get
                Return _Value.DayOfWeek
            End Get
        End Property

        Public Function AddDays(value As Integer) As DateOnly
            Return FromDateTime(_Value.AddDays(value))
        End Function

        Public Function AddMonths(value As Integer) As DateOnly
            Return FromDateTime(_Value.AddMonths(value))
        End Function

        Public Function AddYears(value As Integer) As DateOnly
            Return FromDateTime(_Value.AddYears(value))
        End Function

        Public Function CompareTo(other As DateOnly) As Integer Implements IComparable(Of DateOnly).CompareTo
            Return _Value.CompareTo(other._Value)
        End Function

        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            If obj Is Nothing Then Return 1
            ' A non-null argument that is not a DateOnly throws InvalidCastException from
            ' DirectCast here, whereas System.DateOnly throws ArgumentException.
            Return CompareTo(DirectCast(obj, DateOnly))
        End Function

        Public Overloads Function Equals(other As DateOnly) As Boolean Implements IEquatable(Of DateOnly).Equals
            Return _Value = other._Value
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            Return TypeOf obj Is DateOnly AndAlso Equals(DirectCast(obj, DateOnly))
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return _Value.GetHashCode()
        End Function

        Public Overrides Function ToString() As String
            Return _Value.ToString("d")
        End Function

        Public Function ToShortDateString() As String
            Return _Value.ToShortDateString()
        End Function

        Public Overloads Function ToString(format As String) As String
            ' Any DateTime format passes here, so "o" adds a midnight time and time specifiers
            ' print zeros; System.DateOnly gives yyyy-MM-dd for "o" and throws FormatException on
            ' time specifiers.
            Return _Value.ToString(format)
        End Function

        Public Overloads Function ToString(format As String, provider As IFormatProvider) As String Implements IFormattable.ToString
            Return _Value.ToString(format, provider)
        End Function

        Public Shared Operator =(a As DateOnly, b As DateOnly) As Boolean
            Return a._Value = b._Value
        End Operator

        Public Shared Operator <>(a As DateOnly, b As DateOnly) As Boolean
            Return a._Value <> b._Value
        End Operator

        Public Shared Operator <(a As DateOnly, b As DateOnly) As Boolean
            Return a._Value < b._Value
        End Operator

        Public Shared Operator >(a As DateOnly, b As DateOnly) As Boolean
            Return a._Value > b._Value
        End Operator

        Public Shared Operator <=(a As DateOnly, b As DateOnly) As Boolean
            Return a._Value <= b._Value
        End Operator

        Public Shared Operator >=(a As DateOnly, b As DateOnly) As Boolean
            Return a._Value >= b._Value
        End Operator

    End Structure

    ''' <summary>A time of day, as far as DateOnly.ToDateTime needs it.</summary>
    Public Structure TimeOnly

        Private ReadOnly _Ticks As Long

        Public Sub New(hour As Integer, minute As Integer)
            ' TimeSpan accepts any hour, so New TimeOnly(25, 0) holds 25 hours and ToDateTime
            ' rolls into the next day; System.TimeOnly throws ArgumentOutOfRangeException for
            ' hours outside 0 to 23.
            _Ticks = New TimeSpan(hour, minute, 0).Ticks
        End Sub

        Public Shared ReadOnly Property MinValue As TimeOnly
            Get
                Return New TimeOnly(0, 0)
            End Get
        End Property

        Public Function ToTimeSpan() As TimeSpan
            Return New TimeSpan(_Ticks)
        End Function

    End Structure

End Namespace
