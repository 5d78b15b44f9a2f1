Imports GallaTor.Data

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Un enregistrement en plusieurs requêtes, fait en entier ou pas du tout.</summary>
    Friend Module Transaction

        ''' <summary>
        ''' Fait le travail dans une transaction, validée s'il rend True et annulée sinon (ou sur erreur) ; dans une
        ''' transaction déjà ouverte, il s'y joint et c'est celui qui l'a ouverte qui conclut.
        ''' </summary>
        Public Function Executer(travail As Func(Of Boolean)) As Boolean
            If DataWorker.TransactionEnCours Then Return travail()
            Using db As New DataWorker
                Dim id = db.BeginTransaction()
                Dim ok = False
                Try
                    ok = travail()
                Finally
                    If ok Then db.CommitTransaction(id) Else db.RollbackTransaction(id)
                End Try
                Return ok
            End Using
        End Function

    End Module

    ''' <summary>Les libellés des valeurs de référence.</summary>
    Friend Module References

        ''' <summary>Le libellé de la valeur de ce type et de ce code ; le code lui-même s'il est inconnu.</summary>
        Public Function Libelle(typeRef As String, code As String) As String
            If String.IsNullOrEmpty(code) Then Return Nothing
            Dim r = RefFacturationDiversCollection.Load(typeRef, {code}).FirstOrDefault
            Return If(r Is Nothing, code, r.Libelle)
        End Function

    End Module

End Namespace
