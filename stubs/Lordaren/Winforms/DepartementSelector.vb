' Stand-in for the maker's Lordaren.Winforms.KryptonToolkit DepartementSelector: the département chosen
' among those an organisme covers.
Imports System.ComponentModel
Imports Lordaren.InterServices.Objets

Namespace Lordaren.Winforms.KryptonToolkit.Controls

    ''' <summary>Choice of a département ("(Tous)" is Departement.Aucun: no restriction).</summary>
    Public Class DepartementSelector
        Inherits SelecteurListe

        Private NotInheritable Class Item
            Public Sub New(d As Departement)
                Valeur = d
            End Sub
            Public ReadOnly Valeur As Departement
            Public Overrides Function Equals(obj As Object) As Boolean
                Return TypeOf obj Is Item AndAlso DirectCast(obj, Item).Valeur = Valeur
            End Function
            Public Overrides Function GetHashCode() As Integer
                Return Valeur
            End Function
            Public Overrides Function ToString() As String
                Select Case Valeur
                    Case Departement.Aucun : Return "(Tous)"
                    Case Departement.BasRhin : Return "67 - Bas-Rhin"
                    Case Departement.HautRhin : Return "68 - Haut-Rhin"
                    Case Departement.Alsace : Return "Alsace"
                    Case Else : Return CInt(Valeur).ToString(Globalization.CultureInfo.InvariantCulture)
                End Select
            End Function
        End Class

        Public Event DepartementChanged As EventHandler

        Public Sub New()
            MyBase.New("Département")
        End Sub

        ''' <summary>The chosen département; Aucun when none (or "(Tous)") is chosen.</summary>
        <Bindable(True), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Departement As Departement
            Get
                Dim i = TryCast(Liste.SelectedItem, Item)
                Return If(i Is Nothing, Departement.Aucun, i.Valeur)
            End Get
            Set(value As Departement)
                If IsPushing Then Return
                Selectionner(Liste.Items.OfType(Of Item).FirstOrDefault(Function(i) i.Valeur = value))
            End Set
        End Property

        ''' <summary>Lists "(Tous)" and the départements the organisme covers (both for the region), "(Tous)" chosen.</summary>
        Public Sub InitializeFromOrganisme(organisme As Organisme)
            If organisme Is Nothing Then
                Clear()
                Return
            End If
            Dim items As New List(Of Item) From {New Item(Departement.Aucun)}
            If organisme.Departement = Departement.BasRhin OrElse organisme.Departement = Departement.HautRhin Then
                items.Add(New Item(organisme.Departement))
            Else
                items.Add(New Item(Departement.BasRhin))
                items.Add(New Item(Departement.HautRhin))
            End If
            Remplir(items, items(0))
            RaiseEvent DepartementChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Empties the list.</summary>
        Public Sub Clear()
            Remplir(New Item() {}, Nothing)
            RaiseEvent DepartementChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnSelectionChanged(parCode As Boolean)
            RaiseEvent DepartementChanged(Me, EventArgs.Empty)
            If Not parCode Then PushUserEdit(NameOf(Departement))
        End Sub

    End Class

End Namespace
