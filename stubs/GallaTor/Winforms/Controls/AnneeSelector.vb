' Stand-in for the maker's GallaTor framework, GallaTor.Winforms.KryptonToolkit.Controls: AnneeSelector, a title beside a list of years
' (GallaTor.TimeDateHelpers.Annee), newest first.
Imports System.ComponentModel
Imports YearValue = GallaTor.TimeDateHelpers.Annee

Namespace GallaTor.Winforms.KryptonToolkit.Controls

    Public Class AnneeSelector
        Inherits KryptonUserControl

        ''' <summary>One year of the list.</summary>
        Private NotInheritable Class AnneeItem
            Public ReadOnly Year As YearValue
            Public ReadOnly Text As String
            Public Sub New(year As YearValue, text As String)
                Me.Year = year
                Me.Text = text
            End Sub
            Public Overrides Function ToString() As String
                Return Text
            End Function
        End Class

        Private ReadOnly _ComboBox As New ComboBox With {.Dock = DockStyle.Fill, .DropDownStyle = ComboBoxStyle.DropDownList}
        Private ReadOnly _Label As New Label With {.AutoSize = True, .Dock = DockStyle.Left, .TextAlign = ContentAlignment.MiddleLeft}
        Private _Internal As Boolean
        Private _Filling As Boolean
        Private _LastYear As Integer?

        Public Event AnneeChanged As EventHandler

        Public Sub New()
            Controls.Add(_ComboBox)
            Controls.Add(_Label)
            Size = New Size(150, 21)
            AddHandler _ComboBox.SelectedIndexChanged, AddressOf ComboBox_SelectedIndexChanged
        End Sub

        Private Sub ComboBox_SelectedIndexChanged(sender As Object, e As EventArgs)
            If _Filling Then Return
            Dim item = TryCast(_ComboBox.SelectedItem, AnneeItem)
            Dim year As Integer? = If(item Is Nothing, Nothing, BindingConversions.YearOf(item.Year))
            If Nullable.Equals(year, _LastYear) Then Return
            _LastYear = year
            RaiseEvent AnneeChanged(Me, EventArgs.Empty)
            If Not _Internal Then PushUserEdit(NameOf(Annee))
        End Sub

        ''' <summary>The selected year (Nothing when none is selected).</summary>
        <Bindable(True), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Annee As YearValue
            Get
                Dim item = TryCast(_ComboBox.SelectedItem, AnneeItem)
                Return If(item Is Nothing, Nothing, item.Year)
            End Get
            Set(value As YearValue)
                If IsPushing Then Return
                Dim year = BindingConversions.YearOf(value)
                Dim index = -1
                For i = 0 To _ComboBox.Items.Count - 1
                    If Nullable.Equals(BindingConversions.YearOf(DirectCast(_ComboBox.Items(i), AnneeItem).Year), year) Then index = i
                Next
                SelectIndex(index)
            End Set
        End Property

        Private Sub SelectIndex(index As Integer)
            _Internal = True
            Try
                _ComboBox.SelectedIndex = index
            Finally
                _Internal = False
            End Try
        End Sub

        ''' <summary>The years from first to this year.</summary>
        Public Sub FillAnnees(first As Integer)
            FillAnnees(first, Date.Today.Year)
        End Sub

        ''' <summary>The years from first to last.</summary>
        Public Sub FillAnnees(first As Integer, last As Integer)
            Fill(Enumerable.Range(first, Math.Max(0, last - first + 1)).Select(Function(y) New YearValue(y)), False)
        End Sub

        ''' <summary>The years from first to this year, preceded by "all years" (Annee.SpecialAllAnnees) when withAll is set.</summary>
        Public Sub FillAnnees(first As Integer, withAll As Boolean)
            Fill(Enumerable.Range(first, Math.Max(0, Date.Today.Year - first + 1)).Select(Function(y) New YearValue(y)), withAll)
        End Sub

        ''' <summary>The given years.</summary>
        Public Sub FillAnnees(annees As IEnumerable(Of YearValue))
            Fill(annees, False)
        End Sub

        ''' <summary>Lists the years newest first and selects the year selected before, else this year, else the newest.</summary>
        Private Sub Fill(annees As IEnumerable(Of YearValue), withAll As Boolean)
            _Filling = True
            Try
                _ComboBox.Items.Clear()
                If withAll Then _ComboBox.Items.Add(New AnneeItem(YearValue.SpecialAllAnnees, "Toutes les années"))
                For Each a In annees.OrderByDescending(Function(x) BindingConversions.YearOf(x))
                    _ComboBox.Items.Add(New AnneeItem(a, a.Notation4Chiffres))
                Next
            Finally
                _Filling = False
            End Try
            Annee = New YearValue(If(_LastYear, Date.Today.Year))
            If _ComboBox.SelectedIndex < 0 Then
                Annee = New YearValue(Date.Today.Year)
                If _ComboBox.SelectedIndex < 0 AndAlso _ComboBox.Items.Count > 0 Then SelectIndex(If(withAll AndAlso _ComboBox.Items.Count > 1, 1, 0))
            End If
        End Sub

        Public Sub ClearAnnees()
            SelectIndex(-1)
            _ComboBox.Items.Clear()
        End Sub

        Public Property Titre As String
            Get
                Return _Label.Text
            End Get
            Set(value As String)
                _Label.Text = value
            End Set
        End Property

        <DefaultValue(True)>
        Public Property ShowLabel As Boolean
            Get
                Return _Label.Visible
            End Get
            Set(value As Boolean)
                _Label.Visible = value
            End Set
        End Property

        <DefaultValue(True)>
        Public Property ListeEnabled As Boolean
            Get
                Return _ComboBox.Enabled
            End Get
            Set(value As Boolean)
                _ComboBox.Enabled = value
            End Set
        End Property

    End Class

End Namespace
