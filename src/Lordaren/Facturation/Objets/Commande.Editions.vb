Imports Lordaren.Facturation.Editions

Namespace Global.Lordaren.Facturation.Objets

    Partial Public Class Commande

        Private _EditionsBonFabricant As EditHistoViewFactCollection

        ''' <summary>Les éditions du bon de commande fabricant de la commande, lues à la première demande.</summary>
        Public ReadOnly Property EditionsBonFabricant As EditHistoViewFactCollection
            Get
                If _EditionsBonFabricant Is Nothing Then
                    _EditionsBonFabricant = If(_IdCommande = 0, New EditHistoViewFactCollection,
                                               EditHistoViewFactCollection.Load(TypeLienEdition.Commande, _IdCommande, TypeDocumentEdition.BonFabricant))
                End If
                Return _EditionsBonFabricant
            End Get
        End Property

        Public ReadOnly Property HasEditionsBonFabricant As Boolean
            Get
                Return EditionsBonFabricant.Count > 0
            End Get
        End Property

        ''' <summary>Le jour de la première édition du reçu (Nothing : jamais imprimé).</summary>
        Public ReadOnly Property DateEditionRecu As Date
            Get
                Dim e = Facture?.EditionRecu
                Return If(e Is Nothing, Nothing, e.DateHeureEdition)
            End Get
        End Property

        Public ReadOnly Property DateEditionLettreAnomalie As Date
            Get
                Dim e = Facture?.EditionLettreAnomalie
                Return If(e Is Nothing, Nothing, e.DateHeureEdition)
            End Get
        End Property

        Public ReadOnly Property DateEditionBonFabricant As Date
            Get
                Return If(HasEditionsBonFabricant, EditionsBonFabricant(0).DateHeureEdition, Nothing)
            End Get
        End Property

        Public ReadOnly Property LibelleDateEditionRecu As String
            Get
                Return If(DateEditionRecu = Nothing, Nothing, DateEditionRecu.ToShortDateString)
            End Get
        End Property

        Public ReadOnly Property LibelleDateEditionBonFabricant As String
            Get
                Return If(DateEditionBonFabricant = Nothing, Nothing, DateEditionBonFabricant.ToShortDateString)
            End Get
        End Property

        Public ReadOnly Property LibelleTypePaiement As String
            Get
                Return References.Libelle("FATYPA", _TypePaiement)
            End Get
        End Property

        Public ReadOnly Property LibelleFabricant As String
            Get
                Return References.Libelle("CDFABR", _CodeFabricant)
            End Get
        End Property

        ''' <summary>Le reçu d'une commande réglée à la commande s'imprime une fois, tant que sa facture n'est pas annulée.</summary>
        Public ReadOnly Property CanEditRecu As Boolean
            Get
                Return _TypeFacture = "R" AndAlso Facture IsNot Nothing AndAlso Not Facture.Annule AndAlso DateEditionRecu = Nothing
            End Get
        End Property

        ''' <summary>Le bon fabricant s'imprime une fois, pour une commande à fabricant dont le bon commande des articles fabriqués.</summary>
        Public ReadOnly Property CanEditBonCommandeFabricant As Boolean
            Get
                Return Not String.IsNullOrEmpty(_CodeFabricant) AndAlso Not HasEditionsBonFabricant AndAlso _IdCommande > 0 AndAlso
                       ModeleBonCommande IsNot Nothing AndAlso ModeleBonCommande.AvecFabricant
            End Get
        End Property

        Public ReadOnly Property CanReeditBonCommandeFabricant As Boolean
            Get
                Return HasEditionsBonFabricant
            End Get
        End Property

        ''' <summary>Les éditions de la commande et de sa facture seront relues à la prochaine demande.</summary>
        Public Sub ReloadRelatedEditions()
            _EditionsBonFabricant = Nothing
            _Facture?.InvalidateRelatedEditions()
        End Sub

        Private Sub CopierEditions()
            _EditionsBonFabricant = Nothing
        End Sub

    End Class

End Namespace
