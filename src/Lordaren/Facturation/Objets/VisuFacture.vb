Imports GallaTor.Objets.Core
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>
    ''' Une facture telle que le compte d'un tiers la liste : ses libellés de colonnes, son état, ce qu'il y a
    ''' derrière elle (cotisation, commande, commandes Octagri). La facture complète se relit par <see cref="Facture"/>.
    ''' </summary>
    Public Class VisuFacture
        Inherits Facture

        ''' <summary>L'identité en mémoire de la ligne, sous forme de texte.</summary>
        Public Shadows ReadOnly Property ObjectId As String
            Get
                Return MyBase.ObjectId.ToString
            End Get
        End Property

        ''' <summary>La facture de la ligne, telle qu'elle est enregistrée.</summary>
        Public ReadOnly Property Facture As Global.Lordaren.Facturation.Objets.Facture
            Get
                Return Global.Lordaren.Facturation.Objets.Facture.Load(IdFacture)
            End Get
        End Property

        ''' <summary>L'identité en mémoire de la ligne.</summary>
        Friend ReadOnly Property ObjectIdGuid As Guid
            Get
                Return MyBase.ObjectId
            End Get
        End Property

        Public ReadOnly Property HasCotisation As Boolean
            Get
                Return HasComplementCotisation
            End Get
        End Property

#Region "Colonnes"

        Public ReadOnly Property LibelleNumeroOrdre As String
            Get
                Return If(NumeroOrdre.HasValue, NumeroOrdre.Value.ToString("0000"), Nothing)
            End Get
        End Property

        Public ReadOnly Property LibelleTotalPaye As String
            Get
                Return TotalPaye.ToString("C2")
            End Get
        End Property

        Public ReadOnly Property LibelleResteAPayer As String
            Get
                Return RestePayer.ToString("C2")
            End Get
        End Property

        Public ReadOnly Property LibelleNumeroTitre As String
            Get
                Return LibelleNumeroTitreComplet
            End Get
        End Property

        Public ReadOnly Property LibelleDateTitre As String
            Get
                Return If(DateTitre = Nothing, Nothing, DateTitre.ToShortDateString)
            End Get
        End Property

        ''' <summary>La période de contrôle laitier : l'année et le mois ("2024-03"), vide sans mois.</summary>
        Public ReadOnly Property AnneeMoisCL As String
            Get
                Return If(String.IsNullOrEmpty(MoisCL) OrElse Annee Is Nothing, Nothing, Annee.Notation4Chiffres & "-" & MoisCL)
            End Get
        End Property

        Public ReadOnly Property LibelleAnneeMoisCL As String
            Get
                Return If(AnneeMoisCL Is Nothing, Nothing, References.Libelle("FAMOCL", MoisCL) & " " & Annee.Notation4Chiffres)
            End Get
        End Property

#End Region

#Region "Chargement"

        ''' <summary>La ligne de cette facture, ou Nothing.</summary>
        Public Shared Shadows Function Load(idFacture As Integer) As VisuFacture
            Return VisuFactureCollection.Lire("IdFacture = @id", New SqlParameter("@id", idFacture)).FirstOrDefault
        End Function

        ''' <summary>La facture de ce numéro d'ordre, de cette année (deux chiffres) et de cet organisme, ou Nothing.</summary>
        Public Shared Shadows Function Load(numeroOrdre As Short, codeAnnee As String, organisme As Organisme) As VisuFacture
            If organisme Is Nothing Then Return Nothing
            Return VisuFactureCollection.Lire("NumeroOrdre = @num AND Annee = @annee AND CdOrganisme = @org ORDER BY IdFacture LIMIT 1",
                                              New SqlParameter("@num", CInt(numeroOrdre)), New SqlParameter("@annee", codeAnnee),
                                              New SqlParameter("@org", organisme.IdOrganisme)).FirstOrDefault
        End Function

#End Region

    End Class

    ''' <summary>Les factures d'un tiers, avec l'état de son compte dans chaque organisme.</summary>
    Public Class VisuFactureCollection
        Inherits BaseEntityCollection(Of VisuFacture)

        Private _EtatCompte As New Dictionary(Of String, EtatCompteEleveur)

        Public Shared Function NewInstance() As VisuFactureCollection
            Return New VisuFactureCollection
        End Function

        ''' <summary>Les factures du tiers (à son numéro ou à celui de son détenteur), les plus récentes d'abord.</summary>
        Public Shared Function Load(tiers As Tiers) As VisuFactureCollection
            If tiers Is Nothing Then Return New VisuFactureCollection
            Return Lire("NumTiers = @n OR NumDetenteur = @n ORDER BY DtCreation DESC, IdFacture DESC", New SqlParameter("@n", tiers.Numero))
        End Function

        Friend Shared Function Lire(clause As String, ParamArray parameters As SqlParameter()) As VisuFactureCollection
            Dim c As New VisuFactureCollection
            c.FillWhere(clause, parameters)
            Return c
        End Function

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

        ''' <summary>Applique à la liste la facture créée, modifiée ou supprimée par un dialogue.</summary>
        Public Overloads Sub UpdateElement(fact As VisuFacture, action As ActionRealiseSurObjet)
            ArgumentNullException.ThrowIfNull(fact, NameOf(fact))
            Dim i = FindObjectIndexByGuid(fact.ObjectIdGuid)
            Select Case action
                Case ActionRealiseSurObjet.Creation
                    If i = -1 Then Add(fact) Else Item(i) = fact
                Case ActionRealiseSurObjet.Suppression
                    If i <> -1 Then RemoveAt(i)
                Case Else
                    If i = -1 Then Throw New UpdateEntityCollectionException(Of Facture)(fact, "La facture n'est pas dans la liste du tiers.")
                    Item(i) = fact
            End Select
        End Sub

        ''' <summary>Les factures de la liste ; <paramref name="relire"/> : relues de la base plutôt que prises telles quelles.</summary>
        Public Function ToFactures(relire As Boolean) As FactureCollection
            Dim c = FactureCollection.NewInstance
            For Each v In Me
                Dim f As Facture = If(relire, Facture.Load(v.IdFacture), v)
                If f IsNot Nothing Then c.Add(f)
            Next
            Return c
        End Function

    End Class

End Namespace
