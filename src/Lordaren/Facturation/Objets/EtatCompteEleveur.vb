Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>
    ''' L'état du compte d'un tiers dans un organisme : le nombre et le montant de ses factures en attente, payées,
    ''' impayées et annulées. Une facture en attente compte pour son total, une payée pour ce qui a été payé, une
    ''' impayée pour son reste à payer, une annulée pour son total.
    ''' </summary>
    Public Class EtatCompteEleveur

        Public Property CodeOrganisme As String
        Public Property NombreFactureAttente As Integer
        Public Property SommeAttente As Decimal
        Public Property NombreFacturePaye As Integer
        Public Property SommePaye As Decimal
        Public Property NombreFactureImpaye As Integer
        Public Property SommeImpaye As Decimal
        Public Property NombreFactureAnnule As Integer
        Public Property SommeAnnule As Decimal

        ''' <summary>Ajoute une facture au compte selon son état (les états à revoir n'y comptent pas).</summary>
        Public Sub Ajouter(fact As Facture)
            Select Case fact.Etat
                Case EtatFacture.Attente
                    NombreFactureAttente += 1
                    SommeAttente += fact.TotalTtc
                Case EtatFacture.Paye
                    NombreFacturePaye += 1
                    SommePaye += fact.TotalPaye
                Case EtatFacture.Impaye
                    NombreFactureImpaye += 1
                    SommeImpaye += fact.RestePayer
                Case EtatFacture.Annule
                    NombreFactureAnnule += 1
                    SommeAnnule += fact.TotalTtc
            End Select
        End Sub

        ''' <summary>L'état du compte de chaque organisme des factures, par IdOrganisme.</summary>
        Public Shared Function Compter(factures As IEnumerable(Of Facture)) As Dictionary(Of String, EtatCompteEleveur)
            Dim etats As New Dictionary(Of String, EtatCompteEleveur)
            For Each f In factures
                Dim etat As EtatCompteEleveur = Nothing
                If Not etats.TryGetValue(f.CodeOrganisme, etat) Then
                    etat = New EtatCompteEleveur With {.CodeOrganisme = f.CodeOrganisme}
                    etats.Add(f.CodeOrganisme, etat)
                End If
                etat.Ajouter(f)
            Next
            Return etats
        End Function

    End Class

    Partial Public Class FactureCollection

        Private _EtatCompte As New Dictionary(Of String, EtatCompteEleveur)

        ''' <summary>L'état du compte par organisme (IdOrganisme), tel que le dernier <see cref="RefreshTotaux"/> l'a compté.</summary>
        Public ReadOnly Property EtatCompte As Dictionary(Of String, EtatCompteEleveur)
            Get
                Return _EtatCompte
            End Get
        End Property

        ''' <summary>Recompte l'état du compte de chaque organisme.</summary>
        Public Sub RefreshTotaux()
            _EtatCompte = EtatCompteEleveur.Compter(Me)
        End Sub

    End Class

End Namespace
