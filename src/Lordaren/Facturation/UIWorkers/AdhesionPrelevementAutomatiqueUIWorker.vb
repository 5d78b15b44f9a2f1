Imports GallaTor.Objets.Editions
Imports GallaTor.Objets.References
Imports Lordaren.Facturation.Editions
Imports Lordaren.Facturation.Objets
Imports Lordaren.InterServices.Objets

Namespace Global.Lordaren.Facturation.UIWorkers

    ''' <summary>Les publipostages du mandat de prélèvement automatique d'un tiers et de l'avenant à une autorisation.</summary>
    Public Interface IAdhesionPrelevementAutomatiqueUIWorker

        ''' <summary>Le publipostage chargé, ou Nothing (l'organisme n'a pas de modèle pour ce document).</summary>
        ReadOnly Property Publipostage As IBasePublipostage

        ''' <summary>Charge le publipostage du mandat du modèle de l'organisme.</summary>
        Sub LoadPublipostageAdhesionPrelAuto(ti As Tiers, annee As Annee, orga As Organisme)
        ''' <summary>Charge le publipostage de l'avenant du modèle de l'organisme.</summary>
        Sub LoadPublipostageAvenantPrelAuto(adh As AdhesionPrelAuto, annee As Annee, orga As Organisme)
        Sub AjouterElement(element As Object)
        Sub Print()
        ''' <summary>Oublie le publipostage chargé.</summary>
        Sub ResetPublipostage()
        ''' <summary>Vrai si l'organisme a un modèle de mandat.</summary>
        Function HasAdhesionPrelAuto(orga As Organisme) As Boolean
        ''' <summary>Vrai si l'organisme a un modèle d'avenant.</summary>
        Function HasAvenantPrelAuto(orga As Organisme) As Boolean

    End Interface

    ''' <summary>Les publipostages du mandat et de l'avenant, d'après les modèles d'édition de l'organisme.</summary>
    Public Class AdhesionPrelevementAutomatiqueUIWorker
        Implements IAdhesionPrelevementAutomatiqueUIWorker

        Public ReadOnly Property Publipostage As IBasePublipostage Implements IAdhesionPrelevementAutomatiqueUIWorker.Publipostage

        Private Sub Charger(typeDocument As String, annee As Annee, orga As Organisme)
            Dim modele = ModeleDe(orga, typeDocument)
            _Publipostage = modele?.ClassType.CreateInstance(annee)
        End Sub

        Private Shared Function ModeleDe(orga As Organisme, typeDocument As String) As FacturationModeleEdition
            Return If(orga Is Nothing, Nothing, FacturationModeleEdition.GetModele(orga.IdOrganisme, typeDocument))
        End Function

        Public Sub LoadPublipostageAdhesionPrelAuto(ti As Tiers, annee As Annee, orga As Organisme) Implements IAdhesionPrelevementAutomatiqueUIWorker.LoadPublipostageAdhesionPrelAuto
            Charger(TypeDocumentEdition.AdhesionPrelAuto, annee, orga)
        End Sub

        Public Sub LoadPublipostageAvenantPrelAuto(adh As AdhesionPrelAuto, annee As Annee, orga As Organisme) Implements IAdhesionPrelevementAutomatiqueUIWorker.LoadPublipostageAvenantPrelAuto
            Charger(TypeDocumentEdition.AvenantPrelAuto, annee, orga)
        End Sub

        Public Sub AjouterElement(element As Object) Implements IAdhesionPrelevementAutomatiqueUIWorker.AjouterElement
            _Publipostage.AjouterElement(element)
        End Sub

        Public Sub Print() Implements IAdhesionPrelevementAutomatiqueUIWorker.Print
            _Publipostage.Print()
        End Sub

        Public Sub ResetPublipostage() Implements IAdhesionPrelevementAutomatiqueUIWorker.ResetPublipostage
            _Publipostage?.ResetPublipostage()
            _Publipostage = Nothing
        End Sub

        Public Function HasAdhesionPrelAuto(orga As Organisme) As Boolean Implements IAdhesionPrelevementAutomatiqueUIWorker.HasAdhesionPrelAuto
            Return ModeleDe(orga, TypeDocumentEdition.AdhesionPrelAuto) IsNot Nothing
        End Function

        Public Function HasAvenantPrelAuto(orga As Organisme) As Boolean Implements IAdhesionPrelevementAutomatiqueUIWorker.HasAvenantPrelAuto
            Return ModeleDe(orga, TypeDocumentEdition.AvenantPrelAuto) IsNot Nothing
        End Function

    End Class

End Namespace
