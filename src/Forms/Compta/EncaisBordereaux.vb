' Lists the payment slips of one year and one accounting in a grid, and lets a side control show
' and edit the slip the user double-clicks. Load fills the year picker and wires the side
' control's events to the base form, then FormLoaded runs the first query. Later year or
' accounting changes reset the side control and query again. The loaded collection is shared by
' the binding source, the totals and the two side-control handlers, which find entries by their
' object Guid. The side control only receives copies, and edits come back through its
' BordereauUpdated event.
Imports Lordaren.Facturation.Objets

Imports Lordaren.Facturation.Winforms.KryptonToolkit.Controls

Imports GallaTor.Data
Imports GallaTor.Extensions
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports GallaTor.TimeDateHelpers
Imports GallaTor.UI.Core
Imports GallaTor.Winforms.Extensions
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports GallaTor.Winforms.KryptonToolkit.Forms

Namespace Forms.Compta
    Public NotInheritable Class EncaisBordereaux
        Inherits BaseForm

        ''' <summary>
        ''' The service provider goes to the base form and is later handed to the detail dialogs
        ''' through Services.
        ''' </summary>
        Public Sub New(services As IServiceProvider)
            MyBase.New(services)

            'This call is required by the Windows Form Designer.
            InitializeComponent()

        End Sub

#Region "Attributes"

        ''' <summary>
        ''' Filtered, sorted collection used as the binding source's data; Nothing until the first
        ''' load that has both a year and an accounting chosen, and the totals show zero until then.
        ''' </summary>
        Private _Bordereaux As BordereauCollection
        ''' <summary>
        ''' When True, moving the grid selection leaves the side control as it is instead of
        ''' resetting it.
        ''' </summary>
        Private _LockControlReset As Boolean

#End Region

#Region "Form Events"

        Private Sub For_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

            _LockControlReset = False

            ' Initialisation des annees
            Me.ctlAnnee.FillAnnees(2011, DateTime.Now.Year + 1)
            ' Selects the current year, which lies inside the range just filled because that range
            ' runs to next year.
            Me.ctlAnnee.Annee = New GallaTor.TimeDateHelpers.Annee(DateTime.Now.Year)

            ' Lien entre les events de Cette forme et ceux de la fiche de reglement
            Me.ConnectBaseFormEvents(DirectCast(Me.ucBordereau, IUserInterfaceComplientEvents))

            ' Runs before any load, so the amount and payment totals show zero at this point.
            Me.MajAffiche()
            Me.InitBordereaux()

            Me.ucBordereau.Reset()

        End Sub

        Private Sub For_FormLoaded(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.FormLoaded
            ' The first query runs here rather than in Load because LoadBordereaux does nothing
            ' until the base form reports it is loaded.
            Me.LoadBordereaux()
        End Sub

        Private Sub GestBordereaux_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

            ' Evite la derniere reaction du dBind_Bordereaux dans la fermeture de la forme
            ' en deconnectant les evenements de la fiche de reglement
            Me.DisconnectBaseFormEvents(DirectCast(Me.ucBordereau, IUserInterfaceComplientEvents))

        End Sub

        Private Sub dGrid_Cotisations_DoubleClick(sender As Object, e As EventArgs) Handles dGrid_Bordereaux.DoubleClick
            ' Nothing when the grid has no current row, and then the double-click is ignored.
            Dim bordereauCourant As Bordereau = TryCast(Me.dBindBordereaux.Current, Bordereau)

            If bordereauCourant IsNot Nothing Then

                Me.CursorSetHourglass()

                ' Envoyer a muse une copie du bordereau...
                ' afin de ne pas le modifier par effet de reference
                ' qui se propage partout
                Me.ucBordereau.LoadBordereau(bordereauCourant.Copy)

                Me.CursorSetDefaut()

            End If

        End Sub

        ''' <summary>
        ''' Cliquer sur le bouton Fermer
        ''' </summary>
        Private Sub Btn_Fermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Fermer.Click

            Me.Close()

        End Sub

#End Region

#Region "Form Functions"

        Private Sub InitBordereaux()

            ' Liaison des colonnes au collection de bordereaux
            Me.dGrid_Bordereaux.AutoGenerateColumns = False
            Me.dGrid_Bordereaux.DataSource = Me.dBindBordereaux

        End Sub

        Private Sub MajAffiche()

            Me.CompteElements()

        End Sub

        Public Sub LoadBordereaux()

            ' Stops queries started by the year or accounting controls before FormLoaded has run.
            If Not Me.Loaded Then
                Exit Sub
            End If

            ' Charger la liste des bordereaux
            If Me.ctlAnnee.Annee IsNot Nothing AndAlso Me.ctlComptabilite.Comptabilite IsNot Nothing Then

                Me.ResetActions()

                Me.CursorSetHourglass()

                ' The base form's event handler is passed as the callback the collection raises
                ' its events through.
                Me._Bordereaux = BordereauCollection.LoadTitresCompletes(ctlAnnee.Annee.ToOldAnnee(),
                                                       Me.ctlComptabilite.Comptabilite,
                                                       True,
                                                       False,
                                                       AddressOf Me.HandleBaseFormEvents)

                ' Replacing Nothing by an empty collection keeps the filter below and the totals
                ' working when nothing comes back.
                If Me._Bordereaux Is Nothing Then
                    Me._Bordereaux = BordereauCollection.NewInstance
                End If

                ' Filtrage des bordereaux
                ' Par defaut, ne conserver pour traitement que les bordereaux de type "C" et "S"
                Me._Bordereaux = BordereauCollection.NewInstance(
                                         From b In Me._Bordereaux
                                         Where b.TypeBordereau <> "V"
                                         Order By b.NumeroOrdre Descending)

                ' The bound list keeps every slip whose type is not "V", highest order number
                ' first: slips 5 (C), 7 (V) and 3 (S) give 5 then 3.
                Me.dBindBordereaux.DataSource = Me._Bordereaux

                ' Re-applied after each load so the grid keeps its designer columns and stays
                ' bound to the binding source.
                Me.InitBordereaux()
                Me.MajAffiche()

                Me.CursorSetDefaut()

            End If

        End Sub

        Protected Overrides Sub OnCompteElements(ByVal e As EventArgs)
            MyBase.OnCompteElements(e)

            ' Counts the rows shown, while the amount and payment totals come from the same
            ' collection the binding source holds.
            Me.txtNbBordereaux.Value = Me.dBindBordereaux.Count

            If Me._Bordereaux Is Nothing Then
                Me.txtSommeTotale.Text = 0D.ToCurrencyString(2)
                Me.txtNbPaiements.Value = 0
            Else
                Me.txtSommeTotale.Text = Me._Bordereaux.SommeTotale.ToCurrencyString(2)
                Me.txtNbPaiements.Value = Me._Bordereaux.NombreTotalPaiements
            End If

            Me.StatusSetInfo(FormIcons.Information, "Nb bordereaux : {0}", Me.dBindBordereaux.Count)

        End Sub

        Protected Overrides Sub BeginExecQueryAction(ByVal e As BeginExecQueryEventArgs)

            MyBase.BeginExecQueryAction(e)

            Me.StatusSetInfo(FormIcons.Loupe, "Recherche des bordereaux ...")

        End Sub

        Protected Overrides Sub BeginLoadDataAction(ByVal e As BeginLoadDataEventArgs)
            MyBase.BeginLoadDataAction(e)

            Me.StatusSetInfo(FormIcons.Import, "Chargement des bordereaux ...")

        End Sub

        Private Sub ucBordereau_BordereauUpdated(ByVal sender As Object, ByVal e As BordereauUpdatedEventArgs) Handles ucBordereau.BordereauUpdated
            Dim indx As Integer

            If e.CurrentBordereau IsNot Nothing Then

                ' Entries are matched by object Guid, not by reference, because the side control
                ' works on a copy; -1 means the slip is not in this list and nothing is refreshed.
                indx = Me._Bordereaux.FindObjectIndexByGuid(e.CurrentBordereau.ObjectId)

                If indx <> -1 Then

                    Select Case e.Action
                        Case ActionRealiseSurObjet.Maj
                            ' Puts the edited object from the event in place of the listed entry.
                            Me._Bordereaux(indx) = e.CurrentBordereau

                        Case ActionRealiseSurObjet.Delete

                    End Select

                    ' Refreshes the grid row of the current item, then the totals, which the
                    ' update may have changed.
                    Me.dBindBordereaux.ResetCurrentItem()

                    Me.CompteElements()

                End If
            End If

        End Sub

        Private Sub ucMajBordereau_BordereauActionRequested(ByVal sender As Object, _
                                                           ByVal e As BordereauEventArgs) Handles ucBordereau.BordereauActionRequested

            Dim inx As Integer

            If e.CurrentBordereau IsNot Nothing Then

                Me.CursorSetHourglass()

                If e.Action = ControleBordereauAction.ShowDetail Then
                    ' Lancer la forme associée

                    Using f As New DetailLot(Me.Services)
                        Call f.Init(e.CurrentBordereau)
                        ' Shown modally, so the reload below runs only after the dialog closes;
                        ' Using disposes it afterwards.
                        f.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.ParentInCenter, Me)
                    End Using

                ElseIf e.Action = ControleBordereauAction.ShowDetailTitres Then

                    Using f As New DetailTitres(Me.Services, e.CurrentBordereau, True)
                        f.ShowDialog(GallaTor.Winforms.Core.InitialFormPosition.ParentInCenter, Me)
                    End Using

                End If

                ' Runs whatever the action was, so the listed entry is reread after any request
                ' for a slip that is in this list.
                inx = Me._Bordereaux.FindObjectIndexByGuid(e.CurrentBordereau.ObjectId)

                If inx <> -1 Then
                    Me._Bordereaux(inx).Reload()
                    ' False tells the grid that only the values changed, not the columns, before
                    ' the totals are counted again.
                    Me.dBindBordereaux.ResetBindings(False)
                    Me.CompteElements()
                End If

                Me.CursorSetDefaut()

            End If

        End Sub

        Private Sub ctlAnnee_AnneeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ctlAnnee.AnneeChanged
            ' The side control is cleared first so it never keeps a slip from the previous year's
            ' list.
            Me.ucBordereau.Reset()
            Me.LoadBordereaux()
        End Sub

        Private Sub ctlComptabilite_ComptabiliteChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ctlComptabilite.ComptabiliteChanged
            Me.ucBordereau.Reset()
            Me.LoadBordereaux()
        End Sub

        Private Sub dBind_Bordereaux_CurrentChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dBindBordereaux.CurrentChanged
            ' Otherwise each new grid selection clears the side control, which only shows a slip
            ' again after a double-click.
            If _LockControlReset Then Exit Sub

            Me.ucBordereau.Reset()
        End Sub


#End Region

    End Class
End Namespace
