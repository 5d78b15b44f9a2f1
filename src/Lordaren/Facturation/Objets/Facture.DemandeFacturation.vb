Imports GallaTor.Extensions
Imports GallaTor.Objets.Core
Imports GallaTor.TimeDateHelpers

Namespace Global.Lordaren.Facturation.Objets

    ' La facture dans une demande de facturation : entrée, retrait, mise en facturation, titre.
    Partial Public Class Facture

        ''' <summary>
        ''' Fait entrer la facture dans la demande (le lien s'écrit quand la demande est enregistrée) : refusé
        ''' pour une facture annulée, déjà dans une demande, ou d'un autre type que la demande.
        ''' </summary>
        Public Function DemanderFacturationCA67(demande As DemandeFacturation, pcvo As ParamCvo) As Boolean
            If demande Is Nothing OrElse _Annule OrElse HasDemandeFacturation Then Return False
            If _TypeFacture <> demande.TypeFacture OrElse CodeOrganisme <> demande.CodeOrganisme Then Return False
            Return True
        End Function

        ''' <summary>Écrit le lien vers la demande enregistrée.</summary>
        Friend Sub RattacherDemandeFacturation(demande As DemandeFacturation)
            CodeDemandeFacturation = demande.IdDemandeFacturation
        End Sub

        ''' <summary>Sort la facture de sa demande ; elle redevient à facturer.</summary>
        Public Function OterDemandeFacturationCA67() As Boolean
            If Not HasDemandeFacturation Then Return False
            CodeDemandeFacturation = Nothing
            OterMiseEnFacturation()
            Return True
        End Function

        ''' <summary>Retire la facture d'une demande depuis son détail : refusé une fois la facture titrée.</summary>
        Public Function OterDemandeFacturationEVSAREL() As Boolean
            If HasTitre Then Return False
            Return OterDemandeFacturationCA67()
        End Function

        ''' <summary>La demande validée met la facture en facturation.</summary>
        Friend Sub MettreEnFacturation(jour As Date)
            If _Annule Then Return
            DateMiseFacturation = jour
            Statut = StatutCalcule
        End Sub

        Friend Sub OterMiseEnFacturation()
            DateMiseFacturation = Nothing
            Statut = StatutCalcule
        End Sub

        ''' <summary>Le plus fort taux de remise des lignes.</summary>
        Public ReadOnly Property TauxRemiseMaximum As Decimal
            Get
                Dim l = Articles.ActiveItems
                Return If(l.Count = 0, 0D, l.Max(Function(a) a.TauxRemise))
            End Get
        End Property

        ''' <summary>Pas d'abandon de CVO paramétré : aucune facture n'a sa CVO retirée.</summary>
        Public ReadOnly Property HasCvoRetiree As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>Vrai quand le total TTC des commandes Octagri diffère de celui de la facture.</summary>
        Public ReadOnly Property CommandesOctagriMontantIncoherent As Boolean
            Get
                Return HasCommandesOctagri AndAlso CommandesOctagri.Sum(Function(c) c.MontantTtc) <> TotalTtc
            End Get
        End Property

        Public ReadOnly Property NumeroReferenceCommande As String
            Get
                Return String.Join(", ", CommandesOctagri.Select(Function(c) c.Titre))
            End Get
        End Property

        Public ReadOnly Property LibelleCommandeOctagriTotalTtc As String
            Get
                Return If(HasCommandesOctagri, CommandesOctagri.Sum(Function(c) c.MontantTtc).ToCurrencyString(2), "")
            End Get
        End Property

        ''' <summary>Le mois de contrôle laitier et l'année : "Mars 2024".</summary>
        Public ReadOnly Property LibelleAnneeMoisCL As String
            Get
                Dim mois = If(String.IsNullOrEmpty(_MoisCL), Nothing, RefFacturationDiversCollection.Load("FAMOCL", {_MoisCL}).FirstOrDefault)
                Return If(mois Is Nothing, "", mois.Libelle & " ") & Annee?.Notation4Chiffres
            End Get
        End Property

        ''' <summary>La facture vue selon son origine (ici : elle-même).</summary>
        Public ReadOnly Property SpecializedEntity As Facture
            Get
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' Met le type de la facture (facture / prélèvement) en accord avec les mandats du tiers chez l'organisme :
        ''' prélèvement si l'un, en vigueur ce jour, couvre la catégorie de la prestation ou toutes les prestations ;
        ''' l'enregistre ; vrai si le type a changé.
        ''' </summary>
        Public Function DeterminerPrelevementAuto() As Boolean
            If _TypeFacture <> "F" AndAlso _TypeFacture <> "P" Then Return False
            If HasDemandeFacturation OrElse String.IsNullOrEmpty(_NumTiers) Then Return False
            Dim jour = DateOnlyHelper.Now
            Dim actif = AdhesionPrelAuto.GetCount(NumeroTiers, Prestation?.Categorie, jour, True) +
                AdhesionPrelAuto.GetCount(NumeroTiers, CategoriePrestation.GetCategorieToutesPrestations(Organisme), jour, True) > 0
            Dim nouveau = If(actif, "P", "F")
            If nouveau = _TypeFacture Then Return False
            TypeFacture = nouveau
            Return SaveToDatabase()
        End Function

    End Class

    Partial Public Class FactureCollection

        Public Sub New()
        End Sub

        Public Sub New(items As IEnumerable(Of Facture))
            MyBase.New(items)
        End Sub

        Public Shared Function NewInstance(items As IEnumerable(Of Facture)) As FactureCollection
            Return New FactureCollection(items)
        End Function

        ''' <summary>Les regroupements de factures en titres (FAREGR) que la comptabilité peut faire.</summary>
        Public ReadOnly Property RegroupementPossibles As RefFacturationDiversCollection
            Get
                Return RefFacturationDiversCollection.Load("FAREGR")
            End Get
        End Property

        Public ReadOnly Property ImputationsComptables As BilanImputationComptaDictionary
            Get
                Return New BilanImputationComptaDictionary(Me)
            End Get
        End Property

        Public ReadOnly Property Tarifications As TarifArticleForStatsDictionary
            Get
                Return New TarifArticleForStatsDictionary(Me)
            End Get
        End Property

    End Class

End Namespace
