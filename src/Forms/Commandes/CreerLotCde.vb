' Shows a form that creates a lot of orders for one organisme, category and year, then attaches a
' given set of orders to it. Init must be called before the form loads, because Load hands the
' stored values to the embedded control's NewLot. When the control reports a creation, the form
' adds every held order to the new lot, saves it, reloads it and tells the user the result. A
' deletion, or a Close action from the control, closes the form.
Imports GallaTor.UI.Core
Imports GallaTor.Extensions
Imports GallaTor.Objets.References
Imports GallaTor.Objets.Core
Imports Lordaren.InterServices.Objets

Namespace Forms.Commandes
Public Class CreerLotCde
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    ' *********************************************************************
    '   Variables globales
    ' *********************************************************************

    Private _Annee As Annee
    Private _Organisme As Organisme
    Private _CategorieLot As Objets.CategoriePrestation
    Private _Commandes As Objets.CommandeCollection

    ' *********************************************************************
    '   Initialisations
    ' *********************************************************************

    Public Sub New(ByVal service As System.IServiceProvider)
        MyBase.New(service)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Only stores the values; they are read later at Load and in LotCdeUpdated. If commandes is
    ''' Nothing, no orders are attached when a lot is created.
    ''' </summary>
    Public Sub Init(ByVal orga As InterServices.Objets.Organisme, ByVal catLot As Objets.CategoriePrestation, ByVal an As Annee, ByVal commandes As Objets.CommandeCollection)
        _Annee = an
        _Organisme = orga
        _Commandes = commandes
        _CategorieLot = catLot
    End Sub

    ' *********************************************************************
    '   Gestion des événements
    ' *********************************************************************

    Private Sub For_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowBanniere = True
        ShowStatusStrip = False

        ' Puts the control in new-lot mode with the values given to Init; without a prior Init
        ' call these are all Nothing.
        Ctl_MajLotCde.NewLot(_Organisme, _CategorieLot, _Annee)
    End Sub

    Private Sub Ctl_MajLotCde_LotCdeActionRequested(ByVal sender As Object, ByVal e As Lordaren.Facturation.Winforms.KryptonToolkit.Controls.LotCdeEventArgs) Handles Ctl_MajLotCde.LotCdeActionRequested
        ' Action
        Select Case e.Action
            ' Only the Close action is handled; any other action is ignored.
            Case Lordaren.Facturation.Winforms.KryptonToolkit.Controls.ControleLotCdeAction.Close
                Close()

        End Select
    End Sub

    Private Sub Ctl_MajLotCde_LotCdeUpdated(ByVal sender As Object, ByVal e As Objets.LotCdeUpdatedEventArgs) Handles Ctl_MajLotCde.LotCdeUpdated
        ' A deletion closes the form whether or not orders were supplied.
        If e.Action = ActionRealiseSurObjet.Suppression Then
            ' On ferme le formulaire
            Close()
        Else
            If _Commandes IsNot Nothing Then
                If e.CurrentLotCde IsNot Nothing Then
                    ' Orders are attached only on creation; any other action leaves the form
                    ' unchanged.
                    If e.Action = ActionRealiseSurObjet.Creation Then
                        For Each cde As Objets.Commande In _Commandes
                            e.CurrentLotCde.Commandes.Add(cde)
                        Next

                        ' On enregistre
                        If e.CurrentLotCde.SaveToDatabase Then
                            ' Reload runs before the message, so the label and order count shown
                            ' are read after the reload.
                            e.CurrentLotCde.Reload()
                            UserMessage.MessageInformation("Lot <" & e.CurrentLotCde.LibelleNumeroLotComplet & "> créé !", "Le lot de commande <" & e.CurrentLotCde.LibelleNumeroLotComplet & "> a été créé avec succès. Il comprend " & e.CurrentLotCde.NombreCommandes.ToNumberInvariantString & " commande(s).")

                            ' After a successful save the form stays open unless the event allows
                            ' closing.
                            If e.AllowClosing Then
                                Close()
                            End If
                        Else
                            ' On a failed save the orders remain added to the lot in memory and
                            ' the form stays open.
                            UserMessage.MessageCritical("Erreur lors de la création du lot !", "Le lot de commande n'a pas pu être crée suite à une erreur lors de l'enregistrement en base de données.")
                        End If
                    End If
                End If
            End If
        End If
    End Sub

End Class
End Namespace
