' A window that searches for pending orders for one service, lists them in a checkbox grid and
' turns the checked rows into orders. Init must run before the form loads, because loading,
' searching, generating and every grid refresh read the extractor it stores. Changing the year,
' period or department rebuilds the grid and clears earlier results. The counting override keeps
' the grid binding, status text, create button and selection counter in step after each search,
' selection change or generation.
#Region " IMPORTS "

Imports GallaTor.Data
Imports GallaTor.Objets.References
Imports GallaTor.TimeDateHelpers
Imports GallaTor.UI.Core
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports Lordaren.Facturation.Process.Extractions

#End Region


Namespace Forms.Commandes

Public NotInheritable Class ExtractCommandes

    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

#Region " MEMBRES DE LA CLASSE "

    ''' <summary>
    ''' Extractor that holds the search criteria options, the result rows and their selection state;
    ''' it stays Nothing until Init is called.
    ''' </summary>
    Private _PrsExtract As IWinformsCommandeExtractor

#End Region

#Region " CONSTRUCTEURS "

    ''' <summary>
    ''' REM : Crée une instance de la fenêtre.
    ''' </summary>
    Public Sub New(services As IServiceProvider)
        MyBase.New(services)

        'REM : cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

    End Sub

#End Region

#Region " METHODES PUBLIQUES "


    ''' <summary>
    ''' Stores the extractor and titles the window from its service label; without a service the
    ''' title has no label and the text box shows an error marker.
    ''' </summary>
    Public Overloads Sub Init(ByVal clsExtraction As IWinformsCommandeExtractor)
        ArgumentNullException.ThrowIfNull(clsExtraction, NameOf(clsExtraction))

        Me._PrsExtract = clsExtraction
        If Me._PrsExtract.Prestation Is Nothing Then
            Me.Text = "Prestations - Extraction"
            Me.Txt_Prestation.Text = "## ERREUR !! ##"
        Else
            Me.Text = "Prestations - Extraction - " & Me._PrsExtract.Prestation.LibellePrestation
            Me.Txt_Prestation.Text = Me._PrsExtract.Prestation.LibellePrestation
        End If
    End Sub

#End Region

#Region " GESTION DE LA FENETRE "


    ''' <summary>
    ''' Configures the controls from the extractor when Init has run, then always resets the grid so
    ''' its columns match the initial year and period.
    ''' </summary>
    Private Sub For_Load(sender As System.Object, e As System.EventArgs) _
                          Handles MyBase.Load

        If Me._PrsExtract IsNot Nothing Then
            'REM :   Initialise les n° de campagnes
            Me.ctlAnnee.FillAnnees(Me._PrsExtract.Annees.ToRenewedAnneeCollection)

            'REM :   Catégories d'éleveurs.
            Me.Pan_CategorieEleveur.Visible = Me._PrsExtract.UseCategorieCheptelPanel

            'REM :   Initialise la période de facturation
            Me.ctlPeriode.TypePeriode = Me._PrsExtract.PeriodeFacturation
            ' A billing period of 0 means no period applies, so the period control is hidden.
            Me.ctlPeriode.Visible = (Me._PrsExtract.PeriodeFacturation <> 0)

            Me.ctlOrganisme.Organisme = Me._PrsExtract.Organisme
            Me.ctlDepartement.InitializeFromOrganisme(Me._PrsExtract.Organisme)

            ' Collapsing Panel2 hides the error grid that dBindData_CurrentChanged fills.
            Me.split.Panel2Collapsed = Not Me._PrsExtract.ShowErrorsPanel
        End If

        Me.ResetGrid()

    End Sub


    ''' <summary>
    ''' Passes formatting of data cells to the extractor, giving it the column name and the bound
    ''' row object.
    ''' </summary>
    Private Sub dGrid_CommandesAFaire_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) _
                                                     Handles dGrid_CommandesAFaire.CellFormatting
        If Me._PrsExtract IsNot Nothing Then
            ' Header cells report an index of -1 and have no bound row, so they are skipped.
            If Not (e.ColumnIndex < 0 Or e.RowIndex < 0) Then
                Me._PrsExtract.CellFormatting(Me.dGrid_CommandesAFaire,
                                           Me.dGrid_CommandesAFaire.Columns(e.ColumnIndex).Name,
                                           Me.dGrid_CommandesAFaire.Rows(e.RowIndex).DataBoundItem,
                                           e)
            End If
        End If
    End Sub

    Private Sub dGrid_CommandesAFaire_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) _
                        Handles dGrid_CommandesAFaire.CurrentCellDirtyStateChanged
        ' A checkbox edit stays uncommitted until the cell loses focus, so it is committed right
        ' away; otherwise the selected count and the create button would not change until the user
        ' left the cell.
        If TypeOf CType(sender, DataGridView).CurrentCell Is DataGridViewCheckBoxCell Then
            'REM : Validation immédiate ...                T_ClickGrid (null / null)
            Me.dGrid_CommandesAFaire.CommitEdit(DataGridViewDataErrorContexts.Commit)

            'REM :  Met à jour le nombre d'éléments sélectionnés ...   T_ResumeGrid (null / null)
            Me.CompteElements()

            'REM : --- Met à jour l'affichage --- 
            Me.dBindData.ResetCurrentItem()
        End If
    End Sub

    'REM : Gestion des erreurs de la grille.
    Private Sub dGrid_CommandesAFaire_DataError(ByVal sender As System.Object,
                                                ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) _
                    Handles dGrid_CommandesAFaire.DataError

        '   Supression de l'affichage du message d'erreur standard
        e.Cancel = True

    End Sub

    'REM : Ferme la fenêtre ...   T_Quitter (null / null)
    Private Sub Btn_Fermer_Click(sender As System.Object,
                                 e As System.EventArgs) _
                    Handles Btn_Fermer.Click

        ' Closing goes through the base form's normal close sequence.
        Me.Close()

    End Sub

#End Region

#Region " GESTION DES BOUTONS DE COMMANDES "

    'REM : Recherche les prestations à faire ...
    Private Sub Btn_Rechercher_Click(ByVal sender As System.Object,
                                     ByVal e As System.EventArgs) _
                        Handles Btn_Rechercher.Click
        ' The search needs a service and a year; if either is missing the click does nothing.
        If Me._PrsExtract IsNot Nothing AndAlso Me._PrsExtract.Prestation IsNot Nothing AndAlso Me.ctlAnnee.Annee IsNot Nothing Then
            Me.CursorSetHourglass()
            ' Connects the extractor to the base form's events only for this search, which lets
            ' the Begin overrides below update the status bar; the Finally block disconnects them
            ' even when the search throws.
            Me.ConnectBaseFormEvents(Me._PrsExtract)
            Try
                ' Max breeders is read as "0" plus the text, so an empty box gives 0 and "25"
                ' gives "025", which is 25. Text that is not a number makes CInt throw, and the
                ' Finally block still restores the cursor and the counts.
                Me._PrsExtract.Rechercher(Me.ctlAnnee.Annee.ToOldAnnee,
                                  Me.ctlPeriode.Periode,
                                  Me.ctlDepartement.Departement,
                                  CInt("0" & Me.Txt_MaxElev.Text),
                                  Me.Ck_ElevHCP.Checked,
                                  Me.Ck_ElevCPL.Checked,
                                  Me.Ck_ElevCPV.Checked,
                                  Me.Ck_ElevCPLV.Checked)
                ' Results start with nothing selected, so the create button stays disabled until
                ' rows are checked.
                Me._PrsExtract.SelectNone()
            Finally
                Me.DisconnectBaseFormEvents(Me._PrsExtract)

                Me.CompteElements()
                Me.CursorSetDefaut()
            End Try
        End If
    End Sub

    'REM : Crée les prestations à faire ...
    Private Sub Btn_CreerCde_Click(ByVal sender As System.Object,
                                   ByVal e As System.EventArgs) _
                        Handles Btn_CreerCde.Click

        ' Generation does not require a service. It runs outside any Try block, so an exception
        ' here leaves the hourglass cursor showing.
        If Me._PrsExtract IsNot Nothing AndAlso Me.ctlAnnee.Annee IsNot Nothing Then
            Me.CursorSetHourglass()
            Me._PrsExtract.GenerateCommandes(Me.ctlAnnee.Annee.ToOldAnnee,
                                                      Me.ctlPeriode.Periode)
            Me.CompteElements()
            Me.CursorSetDefaut()
        End If
    End Sub

#End Region

#Region " GESTION DE LA GRILLE "


    ''' <summary>
    ''' Clears the binding first, rebuilds the columns from the extractor's field list for the
    ''' current year and period, and then empties the data. Old rows are therefore never shown under
    ''' new criteria.
    ''' </summary>
    Private Sub ResetGrid()
        Me.dBindData.DataSource = Nothing
        Me.dGrid_CommandesAFaire.ClearGeneratedColumns(False)
        If Me._PrsExtract IsNot Nothing Then
            Me.dGrid_CommandesAFaire.GenerateColumns(Me._PrsExtract.FieldsInfo(Me.ctlAnnee.Annee.ToOldAnnee,
                                                                               Me.ctlPeriode.Periode))
            Me._PrsExtract.ClearData()
        End If
        Me.CompteElements()
    End Sub

    'REM : Compte les commandes sélectionnées.
    '   T_ResumeGrid  ()
    Protected Overrides Sub OnCompteElements(ByVal e As EventArgs)
        MyBase.OnCompteElements(e)
        If Me._PrsExtract IsNot Nothing AndAlso Me._PrsExtract.NombreTotal > 0 Then
            'REM :   --- Lie les données à la grille ---
            Me.dBindData.DataSource = Me._PrsExtract.Data

            'REM :   --- Infos sur le processus ---
            Me.StatusSetInfo(FormIcons.Information,
                            "Nb prestations totales : {0}  -  Nb prestations sélect. : {1}",
                            Me._PrsExtract.NombreTotal,
                            Me._PrsExtract.NombreSelectionne)

            'REM :   --- Bouton de création de prestations ---
            Me.Btn_CreerCde.Enabled = (Me._PrsExtract.NombreSelectionne > 0)
        Else
            'REM :   --- Lie les données à la grille ---
            Me.dBindData.DataSource = Nothing

            'REM :   --- Infos sur le processus ---
            Me.StatusSetInfo(FormIcons.Information,
                            "Nb prestations totales : {0}  -  Nb prestations sélect. : {1}",
                            0, 0)

            'REM :   --- Bouton de création de prestations ---
            Me.Btn_CreerCde.Enabled = False
        End If

        'REM :   --- Compteur de sélection ---
        Me.MultiSel_Liste.LinkedElementsCount = Me.dBindData.Count
    End Sub

#End Region

    ''' <summary>
    ''' Status shown when the search query starts, while the extractor is connected to the base
    ''' form's events.
    ''' </summary>
    Protected Overrides Sub BeginExecQueryAction(e As BeginExecQueryEventArgs)
        MyBase.BeginExecQueryAction(e)

        Me.StatusSetInfo(FormIcons.Loupe, "Recherche des prestations à faire ...")
    End Sub

    ''' <summary>
    ''' Status shown while the search results are loading, after the query step.
    ''' </summary>
    Protected Overrides Sub BeginLoadDataAction(e As BeginLoadDataEventArgs)
        MyBase.BeginLoadDataAction(e)

        Me.StatusSetInfo(FormIcons.Import, "Chargement des prestations à faire ...")
    End Sub

    ''' <summary>
    ''' When the error panel is in use, it shows the errors of the current row if that row exposes
    ''' them.
    ''' </summary>
    Private Sub dBindData_CurrentChanged(sender As Object, e As EventArgs) Handles dBindData.CurrentChanged
        If Me._PrsExtract.ShowErrorsPanel Then
            Dim px = TryCast(Me.dBindData.Current, IProcessErrors)
            If px Is Nothing Then
                ' Binding to the ProcessError type gives an empty list that keeps the error grid's
                ' columns when the row has no error list.
                Me.dBindErrors.DataSource = GetType(ProcessError)
            Else
                dBindErrors.DataSource = px.Errors
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks every row in the extractor, then recounts so the status, button and counter follow.
    ''' </summary>
    Private Sub MultiSel_Liste_SelectAll(sender As Object, e As EventArgs) Handles MultiSel_Liste.SelectAll
        Me._PrsExtract.SelectAll()
        Me.CompteElements()
    End Sub

    ''' <summary>
    ''' Clears every selection, then recounts.
    ''' </summary>
    Private Sub MultiSel_Liste_SelectNone(sender As Object, e As EventArgs) Handles MultiSel_Liste.SelectNone
        Me._PrsExtract.SelectNone()
        Me.CompteElements()
    End Sub
    ''' <summary>
    ''' The columns depend on the year, so the grid is rebuilt and earlier results are dropped.
    ''' </summary>
    Private Sub ctlAnnee_AnneeChanged(sender As Object, e As EventArgs) Handles ctlAnnee.AnneeChanged
        Me.ResetGrid()
    End Sub

    ''' <summary>
    ''' A new department makes the current results stale, so the grid is reset.
    ''' </summary>
    Private Sub ctlDepartement_DepartementChanged(sender As Object, e As EventArgs) Handles ctlDepartement.DepartementChanged
        Me.ResetGrid()
    End Sub

    ''' <summary>
    ''' The columns also depend on the period, so the grid is rebuilt.
    ''' </summary>
    Private Sub ctlPeriode_PeriodeChanged(sender As Object, e As EventArgs) Handles ctlPeriode.PeriodeChanged
        Me.ResetGrid()
    End Sub
End Class

End Namespace
