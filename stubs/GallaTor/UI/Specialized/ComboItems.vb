' Stand-in for the maker's GallaTor framework, GallaTor.UI.Specialized: the items and item collections the labeled combos show.
Imports System.Collections.ObjectModel
Imports GallaTor.Objets.References

Namespace GallaTor.UI.Specialized

    ''' <summary>One entry of a combo: the key it stands for, the text shown and the object behind it.</summary>
    Public MustInherit Class ComboItem

        Protected Sub New(value As Object, text As String, model As Object)
            Me.Value = value
            Me.Text = text
            Me.Model = model
        End Sub

        Public ReadOnly Property Value As Object
        Public ReadOnly Property Text As String
        Public ReadOnly Property Model As Object

        Public Overrides Function ToString() As String
            Return Text
        End Function

    End Class

    ''' <summary>A combo entry with a typed key.</summary>
    Public Class ComboItem(Of TKey)
        Inherits ComboItem

        Public Sub New(id As TKey, text As String, Optional model As Object = Nothing)
            MyBase.New(id, text, model)
            Me.Id = id
        End Sub

        Public ReadOnly Property Id As TKey

    End Class

    Public Class StringComboItem
        Inherits ComboItem(Of String)

        Public Sub New(id As String, text As String, Optional model As Object = Nothing)
            MyBase.New(id, text, model)
        End Sub

    End Class

    Public Class IntegerComboItem
        Inherits ComboItem(Of Integer)

        Public Sub New(id As Integer, text As String, Optional model As Object = Nothing)
            MyBase.New(id, text, model)
        End Sub

    End Class

    Public Class DateOnlyComboItem
        Inherits ComboItem(Of DateOnly)

        Public Sub New(id As DateOnly, text As String, Optional model As Object = Nothing)
            MyBase.New(id, text, model)
        End Sub

    End Class

    Public Class StringComboItemCollection
        Inherits Collection(Of StringComboItem)

        Public Overloads Sub Add(id As String, text As String, Optional model As Object = Nothing)
            Add(New StringComboItem(id, text, model))
        End Sub

    End Class

    Public Class IntegerComboItemCollection
        Inherits Collection(Of IntegerComboItem)

        Public Overloads Sub Add(id As Integer, text As String, Optional model As Object = Nothing)
            Add(New IntegerComboItem(id, text, model))
        End Sub

    End Class

    Public Class DateOnlyComboItemCollection
        Inherits Collection(Of DateOnlyComboItem)

        Public Overloads Sub Add(id As DateOnly, text As String, Optional model As Object = Nothing)
            Add(New DateOnlyComboItem(id, text, model))
        End Sub

    End Class

    ''' <summary>Reference values shown by their label and keyed by their code.</summary>
    Public Class RefDiversComboItemCollection
        Inherits Collection(Of StringComboItem)

        Public Overloads Sub Add(reference As RefDivers)
            Add(New StringComboItem(reference.Code, reference.Libelle, reference))
        End Sub

    End Class

End Namespace
