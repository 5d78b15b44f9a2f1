Imports System.ComponentModel
Imports Lordaren.Facturation.Editions
Imports Lordaren.Facturation.Objets

Namespace Forms

    ''' <summary>
    ''' Les listes de la facture (articles, éditions, paiements, diminutions) sous Mono : son BindingSource efface le
    ''' DataMember posé avant le DataSource, et une source chaînée à une autre perd sa position quand la source parente
    ''' change de liste. Chaque liste est donc liée directement à la collection de la facture courante, dès que le
    ''' designer la chaîne à la facture et à chaque fois que la facture change.
    ''' </summary>
    Partial Public NotInheritable Class MajFacture

        Private Sub dBindFacture_ListChanged(sender As Object, e As ListChangedEventArgs) Handles dBindFacture.ListChanged
            LierListes()
        End Sub

        Private Sub Listes_DataSourceChanged(sender As Object, e As EventArgs) _
                Handles dBindArticles.DataSourceChanged, dBindEditions.DataSourceChanged, dBindPaiements.DataSourceChanged, dBindDiminutions.DataSourceChanged
            If DirectCast(sender, BindingSource).DataSource Is dBindFacture Then LierListes()
        End Sub

        Private Sub LierListes()
            Dim fact = TryCast(dBindFacture.DataSource, Facture)
            Lier(dBindArticles, If(CObj(fact?.Articles), GetType(Article)))
            Lier(dBindEditions, If(CObj(fact?.EditViews), GetType(EditHistoViewFact)))
            Lier(dBindPaiements, If(CObj(fact?.Paiements), GetType(Paiement)))
            Lier(dBindDiminutions, If(CObj(fact?.Diminutions), GetType(Diminution)))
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

        ''' <summary>Lie la liste à sa collection, si elle n'y est pas déjà liée.</summary>
        Private Shared Sub Lier(liste As BindingSource, source As Object)
            If liste IsNot Nothing AndAlso liste.DataSource IsNot source Then liste.DataSource = source
        End Sub

    End Class

End Namespace
