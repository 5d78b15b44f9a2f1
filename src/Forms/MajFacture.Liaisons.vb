Imports System.ComponentModel
Imports Lordaren.Facturation.Editions
Imports Lordaren.Facturation.Objets

Namespace Forms

    ''' <summary>
    ''' Les liaisons de l'écran à la facture sous Mono : un contrôle lié ne relit pas la facture quand elle change
    ''' (ResetCurrentItem après un rechargement, PropertyChanged), et une liste chaînée à la facture ne suit que le
    ''' changement de facture, pas celui de ses collections (rechargées, éditions invalidées). A chaque changement de la
    ''' facture, ses listes sont donc liées à ses collections du moment et les contrôles liés relisent leur valeur.
    ''' </summary>
    Partial Public NotInheritable Class MajFacture

        Private _Relecture As Boolean

        Private Sub dBindFacture_ListChanged(sender As Object, e As ListChangedEventArgs) Handles dBindFacture.ListChanged
            If e.ListChangedType <> ListChangedType.ItemChanged OrElse _Relecture Then Return
            _Relecture = True
            Try
                Dim fact = TryCast(dBindFacture.DataSource, Facture)
                If fact IsNot Nothing Then
                    Lier(dBindArticles, fact.Articles)
                    Lier(dBindEditions, fact.EditViews)
                    Lier(dBindPaiements, fact.Paiements)
                    Lier(dBindDiminutions, fact.Diminutions)
                End If
                Relire(Me)
            Finally
                _Relecture = False
            End Try
        End Sub

        ''' <summary>Lie la liste à la collection, si elle n'y est pas déjà liée.</summary>
        Private Shared Sub Lier(liste As BindingSource, collection As Object)
            If liste.DataSource IsNot collection Then liste.DataSource = collection
        End Sub

        ''' <summary>Les contrôles liés à la facture relisent leur valeur.</summary>
        Private Sub Relire(parent As Control)
            For Each c As Control In parent.Controls
                For Each b As Binding In c.DataBindings
                    If b.DataSource Is dBindFacture Then b.ReadValue()
                Next
                Relire(c)
            Next
        End Sub

        ''' <summary>L'échelle à laquelle le dessin de l'écran a été mis pour les polices du système.</summary>
        Private _Echelle As New SizeF(1.0F, 1.0F)

        Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
            _Echelle = New SizeF(_Echelle.Width * factor.Width, _Echelle.Height * factor.Height)
            MyBase.ScaleControl(factor, specified)
        End Sub

        ''' <summary>
        ''' La taille que le chargement donne à l'écran est celle du dessin ; quand les polices du système (Mono) ont mis
        ''' l'écran à une autre échelle, la taille la suit, sinon la droite et le bas de l'écran sont coupés.
        ''' </summary>
        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            If Not IsDesignerHosted Then Size = New Size(CInt(Size.Width * _Echelle.Width), CInt(Size.Height * _Echelle.Height))
        End Sub

    End Class

End Namespace
