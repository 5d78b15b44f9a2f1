Imports GallaTor.Objets.Core

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Ce qui a été fait sur une commande, dit à ceux qui l'affichent.</summary>
    Public Class CommandeUpdatedEventArgs
        Inherits EventArgs

        Public Sub New(commande As Commande, action As ActionRealiseSurObjet)
            CurrentCommande = commande
            Me.Action = action
        End Sub

        Public ReadOnly Property CurrentCommande As Commande
        Public ReadOnly Property Action As ActionRealiseSurObjet

    End Class

    ''' <summary>Ce qui a été fait sur un lot de commandes ; AllowClosing : l'hôte peut se fermer ensuite.</summary>
    Public Class LotCdeUpdatedEventArgs
        Inherits EventArgs

        Public Sub New(lot As LotCde, action As ActionRealiseSurObjet, allowClosing As Boolean)
            CurrentLotCde = lot
            Me.Action = action
            Me.AllowClosing = allowClosing
        End Sub

        Public ReadOnly Property CurrentLotCde As LotCde
        Public ReadOnly Property Action As ActionRealiseSurObjet
        Public ReadOnly Property AllowClosing As Boolean

    End Class

    ''' <summary>Ce qui a été fait sur une facture, dit à ceux qui l'affichent.</summary>
    Public Class FactureUpdatedEventArgs
        Inherits EventArgs

        Public Sub New(facture As Facture, action As ActionRealiseSurObjet)
            CurrentFacture = facture
            Me.Action = action
        End Sub

        Public ReadOnly Property CurrentFacture As Facture
        Public ReadOnly Property Action As ActionRealiseSurObjet

    End Class

    ''' <summary>Les montants d'une ligne ou d'un total : hors taxes, TVA, toutes taxes.</summary>
    Public Structure Montants

        Public Sub New(ht As Decimal, tva As Decimal)
            Me.HT = ht
            Me.Tva = tva
        End Sub

        Public ReadOnly Property HT As Decimal
        Public ReadOnly Property Tva As Decimal

        Public ReadOnly Property TTC As Decimal
            Get
                Return HT + Tva
            End Get
        End Property

        Public Shared Operator +(a As Montants, b As Montants) As Montants
            Return New Montants(a.HT + b.HT, a.Tva + b.Tva)
        End Operator

        ''' <summary>Les montants d'une quantité à un prix unitaire HT et un taux de TVA, arrondis au centime.</summary>
        Public Shared Function Calculer(quantite As Decimal, prixUnitaireHT As Decimal, tauxTva As Decimal) As Montants
            Dim ht = Math.Round(quantite * prixUnitaireHT, 2, MidpointRounding.AwayFromZero)
            Return New Montants(ht, Math.Round(ht * tauxTva, 2, MidpointRounding.AwayFromZero))
        End Function

    End Structure

End Namespace
