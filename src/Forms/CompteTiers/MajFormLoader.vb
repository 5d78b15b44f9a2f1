Imports Lordaren.Facturation.Objets

Namespace Forms.CompteTiers

    ''' <summary>
    ''' Les dialogues de mise à jour que le compte d'un tiers ouvre derrière ses lignes : MajFacture pour une facture,
    ''' MajCommande pour une commande, MajCotisation pour une cotisation ; chacun initialisé sur l'objet donné.
    ''' </summary>
    Public NotInheritable Class MajFormLoader
        Inherits BaseMajFormLoader

        Public Sub New(services As IServiceProvider)
            MyBase.New(services)
        End Sub

        Protected Overrides Function InternalNewMajFacture(fact As Facture, services As IServiceProvider) As IMajFactureForm
            If fact Is Nothing Then Return Nothing
            Dim f As New MajFacture(services)
            f.Init(fact)
            Return f
        End Function

        Protected Overrides Function InternalNewMajCommandeForm(cde As Commande, services As IServiceProvider) As IMajCommandeForm
            If cde Is Nothing Then Return Nothing
            Dim f As New Commandes.MajCommande(services)
            f.Init(cde)
            Return f
        End Function

        Protected Overrides Function InternalNewMajCotisationForm(cot As Cotisation, services As IServiceProvider) As IMajCotisationForm
            If cot Is Nothing Then Return Nothing
            Dim f As New MajCotisation(services)
            f.Init(cot)
            Return f
        End Function

    End Class

End Namespace
