' Stand-in for the maker's GallaTor framework, GallaTor.Winforms.KryptonToolkit.Controls: the value conversions its controls' data bindings make
' (DateOnly and Date, the old and new year types), which the standard binding formatter does not know.
Imports System.ComponentModel
Imports OldAnnee = GallaTor.Objets.References.Annee
Imports NewAnnee = GallaTor.TimeDateHelpers.Annee

Namespace GallaTor.Winforms.KryptonToolkit.Controls

    Friend Module BindingConversions

        ''' <summary>Adds the conversions to every binding added to the control.</summary>
        Friend Sub Attach(control As Control)
            AddHandler control.DataBindings.CollectionChanged,
                Sub(sender As Object, e As CollectionChangeEventArgs)
                    Dim b = TryCast(e.Element, Binding)
                    If e.Action = CollectionChangeAction.Add AndAlso b IsNot Nothing Then
                        ' An empty value of a reference-typed property is Nothing, not DBNull (which it can't hold).
                        If b.DataSourceNullValue Is DBNull.Value Then b.DataSourceNullValue = Nothing
                        AddHandler b.Format, AddressOf OnConvert
                        AddHandler b.Parse, AddressOf OnConvert
                        ' The binding has already read its value once, without the conversions.
                        If b.IsBinding Then b.ReadValue()
                    End If
                End Sub
        End Sub

        Private Sub OnConvert(sender As Object, e As ConvertEventArgs)
            Dim converted As Object = Nothing
            If TryConvert(e.Value, e.DesiredType, converted) Then e.Value = converted
            ' Mono's bindings leave their format string unused: the value is shown with it here, as .NET shows it.
            Dim b = DirectCast(sender, Binding)
            If e.DesiredType Is GetType(String) AndAlso TypeOf e.Value Is IFormattable AndAlso Not String.IsNullOrEmpty(b.FormatString) Then
                e.Value = DirectCast(e.Value, IFormattable).ToString(b.FormatString, b.FormatInfo)
            End If
        End Sub

        ''' <summary>Converts value to target when one of the known conversions applies.</summary>
        Friend Function TryConvert(value As Object, target As Type, ByRef result As Object) As Boolean
            If target Is Nothing Then Return False
            Dim isNullable = Nullable.GetUnderlyingType(target) IsNot Nothing
            Dim t = If(Nullable.GetUnderlyingType(target), target)
            If value Is Nothing OrElse TypeOf value Is DBNull Then
                If t Is GetType(Date) AndAlso Not isNullable Then result = Date.MinValue : Return True
                If t Is GetType(DateOnly) AndAlso Not isNullable Then result = DateOnly.MinValue : Return True
                Return False
            End If
            If isNullable AndAlso TypeOf value Is Date AndAlso DirectCast(value, Date) = Date.MinValue Then result = Nothing : Return True
            If t.IsInstanceOfType(value) Then Return False
            If t Is GetType(Date) AndAlso TypeOf value Is DateOnly Then
                result = DirectCast(value, DateOnly).ToDateTime(TimeOnly.MinValue)
                Return True
            End If
            If t Is GetType(DateOnly) AndAlso TypeOf value Is Date Then
                Dim d = DirectCast(value, Date)
                result = If(d = Date.MinValue AndAlso isNullable, Nothing, CObj(DateOnly.FromDateTime(d)))
                Return True
            End If
            If t Is GetType(NewAnnee) Then
                Dim year = YearOf(value)
                If year.HasValue Then result = New NewAnnee(year.Value) : Return True
            End If
            If t Is GetType(OldAnnee) AndAlso TypeOf value Is NewAnnee Then
                result = DirectCast(value, NewAnnee).ToOldAnnee()
                Return True
            End If
            If (t Is GetType(Integer) OrElse t Is GetType(Short)) AndAlso (TypeOf value Is NewAnnee OrElse TypeOf value Is OldAnnee) Then
                result = Convert.ChangeType(YearOf(value).Value, t)
                Return True
            End If
            If t.IsEnum AndAlso IsNumber(value) Then result = [Enum].ToObject(t, value) : Return True
            If IsNumber(t) AndAlso value.GetType().IsEnum Then result = Convert.ChangeType(value, t) : Return True
            Return False
        End Function

        ''' <summary>The year number behind either year type or a number; Nothing otherwise.</summary>
        Friend Function YearOf(value As Object) As Integer?
            If TypeOf value Is NewAnnee Then Return DirectCast(value, NewAnnee).Value
            If TypeOf value Is OldAnnee Then Return DirectCast(value, OldAnnee).Value
            If TypeOf value Is Integer OrElse TypeOf value Is Short OrElse TypeOf value Is Long Then Return CInt(value)
            Return Nothing
        End Function

        ''' <summary>Whether two keys stand for the same value (numbers of different types, Date and DateOnly).</summary>
        Friend Function SameValue(a As Object, b As Object) As Boolean
            If a Is Nothing OrElse TypeOf a Is DBNull Then Return b Is Nothing OrElse TypeOf b Is DBNull
            If b Is Nothing OrElse TypeOf b Is DBNull Then Return False
            If a.Equals(b) Then Return True
            If TypeOf a Is DateOnly Then a = DirectCast(a, DateOnly).ToDateTime(TimeOnly.MinValue)
            If TypeOf b Is DateOnly Then b = DirectCast(b, DateOnly).ToDateTime(TimeOnly.MinValue)
            If TypeOf a Is Date AndAlso TypeOf b Is Date Then Return DirectCast(a, Date).Date = DirectCast(b, Date).Date
            If IsNumber(a) AndAlso IsNumber(b) Then Return Convert.ToDecimal(a) = Convert.ToDecimal(b)
            If TypeOf a Is String OrElse TypeOf b Is String Then Return String.Equals(a.ToString().Trim(), b.ToString().Trim())
            Return False
        End Function

        ''' <summary>Whether o is a number, or the type of one (enums count as their number).</summary>
        Private Function IsNumber(o As Object) As Boolean
            Dim t = If(TryCast(o, Type), o.GetType())
            Select Case Type.GetTypeCode(t)
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Decimal, TypeCode.Double, TypeCode.Single
                    Return True
                Case Else
                    Return False
            End Select
        End Function

    End Module

End Namespace
