Imports Lordaren.Facturation.Editions

Namespace Global.Lordaren.Facturation.Objets

    Partial Public Class Facture

        Private _EditViews As EditHistoViewFactCollection

        ''' <summary>Les éditions de la facture (reçu, lettres, copies…), de la plus ancienne à la plus récente, lues à la première demande.</summary>
        Public ReadOnly Property EditViews As EditHistoViewFactCollection
            Get
                If _EditViews Is Nothing Then _EditViews = If(_IdFacture = 0, New EditHistoViewFactCollection, EditHistoViewFactCollection.Load(TypeLienEdition.Facture, _IdFacture))
                Return _EditViews
            End Get
        End Property

        Public ReadOnly Property HasEditions As Boolean
            Get
                Return EditViews.Count > 0
            End Get
        End Property

        ''' <summary>La dernière édition de ce type de document, ou Nothing.</summary>
        Private Function DerniereEdition(typeDocument As String) As EditHistoViewFact
            Return EditViews.LastOrDefault(Function(e) e.Rang = 0 AndAlso e.Modele?.TypeDocument = typeDocument)
        End Function

        ''' <summary>La première édition du reçu, ou Nothing.</summary>
        Public ReadOnly Property EditionRecu As EditHistoViewFact
            Get
                Return EditViews.FirstOrDefault(Function(e) e.Rang = 0 AndAlso e.Modele?.TypeDocument = TypeDocumentEdition.Recu)
            End Get
        End Property

        ''' <summary>La dernière lettre d'anomalie chèque, ou Nothing.</summary>
        Public ReadOnly Property EditionLettreAnomalie As EditHistoViewFact
            Get
                Return DerniereEdition(TypeDocumentEdition.LettreAnomalieCheque)
            End Get
        End Property

        ''' <summary>La copie du détail du titre, ou Nothing.</summary>
        Public ReadOnly Property EditionCopieTitre As EditHistoViewFact
            Get
                Return DerniereEdition(TypeDocumentEdition.DetailTitre)
            End Get
        End Property

        Public ReadOnly Property HasEditionCopieTitre As Boolean
            Get
                Return EditionCopieTitre IsNot Nothing
            End Get
        End Property

        ''' <summary>Les éditions seront relues à la prochaine demande (après une impression, une suppression).</summary>
        Public Sub InvalidateRelatedEditions()
            _EditViews = Nothing
            OnPropertyChanged(NameOf(EditViews))
        End Sub

        ''' <summary>Une copie lit ses propres éditions.</summary>
        Private Sub CopierEditions()
            _EditViews = Nothing
        End Sub

    End Class

End Namespace
