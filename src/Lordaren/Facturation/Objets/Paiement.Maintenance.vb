Imports GallaTor.Objets.Core

Namespace Global.Lordaren.Facturation.Objets

    ' Le paiement tel que les traitements de maintenance le recréent.
    Partial Public Class Paiement

        Private _CodeTypeValidation As String
        Private _Origine As String
        Private _DateConstatIncidentPaiement As DateOnly

        ''' <summary>Comment le paiement a été validé.</summary>
        <Column("CdTypeValidation")>
        Public Property CodeTypeValidation As String
            Get
                Return _CodeTypeValidation
            End Get
            Set(value As String)
                SetValue(_CodeTypeValidation, value)
            End Set
        End Property

        ''' <summary>D'où vient le paiement ("MUSE" : un paiement de titre).</summary>
        <Column("Origine")>
        Public Property Origine As String
            Get
                Return _Origine
            End Get
            Set(value As String)
                SetValue(_Origine, value)
            End Set
        End Property

        <Column("DtConstatIncidentPaiement")>
        Public Property DateConstatIncidentPaiement As DateOnly
            Get
                Return _DateConstatIncidentPaiement
            End Get
            Set(value As DateOnly)
                SetValue(_DateConstatIncidentPaiement, value)
            End Set
        End Property

        ''' <summary>Le bordereau du paiement, ou Nothing.</summary>
        Public ReadOnly Property Bordereau As Bordereau
            Get
                Return If(CodeBordereau.GetValueOrDefault = 0, Nothing, Global.Lordaren.Facturation.Objets.Bordereau.Load(CodeBordereau.Value))
            End Get
        End Property

    End Class

    Partial Public Class PaiementCollection

        ''' <summary>Ôte tous les paiements de la liste ; ils s'effacent à l'enregistrement de la facture.</summary>
        Public Sub DeleteAll()
            Dim garde = DeleteOnListRemove
            DeleteOnListRemove = True
            While Count > 0
                RemoveAt(Count - 1)
            End While
            DeleteOnListRemove = garde
        End Sub

    End Class

End Namespace
