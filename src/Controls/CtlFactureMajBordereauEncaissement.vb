Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Process.Export
Imports GallaTor.UI.Core
Imports GallaTor.Objets.Core
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports GallaTor.Extensions
Imports Lordaren.Apps.GestIpg
Imports Microsoft.Extensions.DependencyInjection

Namespace Controls

    ''' <summary>
    ''' Contr�le permettant l'affichage littoral et l'acc�s aux fonctions de mise � jour d'un bordereau
    ''' pour l'encaissement de titres
    ''' </summary>
    ''' 
    Public NotInheritable Class CtlFactureMajBordereauEncaissement : Inherits KryptonUserControl

        Public Event BordereauUpdated As EventHandler(Of BordereauUpdatedEventArgs)
        Private Sub OnBordereauUpdated(ByVal e As BordereauUpdatedEventArgs)
            'On raise l'�v�nement de modification de bordereau si une m�thode lui a �t� assign�e
            'Sinon, cela signifie que l'objet parent n'est pas � l'�coute et n'a besoin de rien faire de particulier
            RaiseEvent BordereauUpdated(Me, e)
        End Sub
        Public Event BordereauActionRequested As EventHandler(Of BordereauEventArgs)
        Private Sub OnBordereauActionRequested(ByVal e As BordereauEventArgs)
            'On raise l'�v�nement si la m�thode est � l'�coute (sinon, on ne fait rien)
            RaiseEvent BordereauActionRequested(Me, e)
        End Sub

        'Variables propres au contr�le
        Private _Bordereau As Bordereau

        ''' <summary>
        ''' Initialise une nouvelle instance de <see cref="CtlFactureMajBordereauEncaissement"></see>" .
        ''' </summary>
        Public Sub New()
            ' Appel n�cessaire au Concepteur.
            InitializeComponent()

            ' Ajoutez une initialisation quelconque apr�s l'appel InitializeComponent().
        End Sub

        ''' <summary>
        ''' Remet le contr�le � son �tat initial
        ''' </summary>
        Public Sub Reset()
            'Remise volontaire en nothing, conform�ment � la convention.
            dBindBordereau.DataSource = GetType(Bordereau)
            ' Setting DataSource back to the type keeps the binding schema but leaves no current
            ' item, so the bound fields show nothing.
            _Bordereau = Nothing
            MajCtl()
        End Sub

        ''' <summary>
        ''' Charge un bordereau dans le contr�le
        ''' </summary>
        ''' <param name="bord">Bordereau � charger</param>
        ''' <returns>True si le bordereau a �t� charg� correctement, false in situation contraire</returns>
        Public Function LoadBordereau(ByVal bord As Bordereau) As Boolean
            'Validation param�tres
            ArgumentNullException.ThrowIfNull(bord, NameOf(bord))

            'Chargement des valeurs dans les contr�les
            If bord.TypeCotisation Is Nothing Then
                ' The load fails without changing any state, so a batch already shown stays bound
                ' and displayed.
                Return False
            End If

            'Chargement des propri�t�s
            _Bordereau = bord
            ' Binding the instance replaces the type-only DataSource, so the designer bindings
            ' start showing this batch's values.
            dBindBordereau.DataSource = _Bordereau
            ' This fills the same "{0}" placeholder the designer puts on the label.
            Lbl_IDBordereau.Text = "ID : {0}".ToFormatInvariant(_Bordereau.IdBordereau)

            'Mise � jour pour affichage du bordereau
            MajCtl()

            'Fini
            Return True
        End Function


        Private Sub MajCtl()

            ' Every display control and button follows this flag: it is hidden when no batch is
            ' loaded.
            Dim bHasBordereauLoaded As Boolean = _Bordereau IsNot Nothing
            'Afficher/masquer les contr�les pour affichage
            Btn_EffacerBord.Visible = bHasBordereauLoaded
            Btn_ExporterMuse.Visible = bHasBordereauLoaded
            Btn_MajTitres.Visible = bHasBordereauLoaded
            Btn_ViewDetail.Visible = bHasBordereauLoaded
            Btn_Archiver.Visible = bHasBordereauLoaded
            Btn_OterArchivage.Visible = bHasBordereauLoaded

            'Infos bordereau
            txtModePaiement.Visible = bHasBordereauLoaded
            txtCampagne.Visible = bHasBordereauLoaded
            txtEspece.Visible = bHasBordereauLoaded
            txtTypeCotisation.Visible = bHasBordereauLoaded
            txtAnneeComptable.Visible = bHasBordereauLoaded
            txtNumOrdre.Visible = bHasBordereauLoaded
            txtDtEmission.Visible = bHasBordereauLoaded
            txtNbPaiements.Visible = bHasBordereauLoaded
            txtDtValidation.Visible = bHasBordereauLoaded
            txtSommeTotale.Visible = bHasBordereauLoaded
            Lbl_IDBordereau.Visible = bHasBordereauLoaded

            'Propri�t�s �volu�es
            txtDtTransFichierCompta.Visible = bHasBordereauLoaded
            txtUserTransFichierCompta.Visible = bHasBordereauLoaded

            ' Archive and un-archive are mutually exclusive, and the archive date and user are
            ' shown only for an archived batch.
            If bHasBordereauLoaded Then
                'On ne peut archiver qu'un bordereau non d�j� archiv�
                Btn_Archiver.Enabled = Not _Bordereau.HasEncaissementCompta
                Btn_OterArchivage.Enabled = _Bordereau.HasEncaissementCompta
                txtDtArchivage.Visible = _Bordereau.HasEncaissementCompta
                txtUserArchivage.Visible = _Bordereau.HasEncaissementCompta
            Else
                txtDtArchivage.Visible = False
                txtUserArchivage.Visible = False
            End If
        End Sub

        ''' <summary>
        ''' Archive (retire l'archivage) du bordereau en�ours d'affichage
        ''' </summary>
        ''' <returns>True si l'archivage s'est correctement d�roul�, false sinon</returns>
        Private Function ArchivageBordereau(ByVal bArchiver As Boolean) As Boolean
            'On doit avoir un bordereau
            If _Bordereau Is Nothing Then
                ' With no batch loaded, the action reports failure and nothing is saved or raised.
                Return False
            End If

            'D�j� dans l'�tat souhait�
            If _Bordereau.HasEncaissementCompta = bArchiver Then
                'Succ�s car aucune action (ou presque) � mener
                'On NE VEUT PAS se baser sur le retour d'un "update" en bdd,
                '   car l'absence de mise � jour d'enregistrement ne signifie pas
                '   n�cessairement qu'il y a une erreur
                Return True
            End If

            'On va archiver le bordereau en cours, alimener les propri�t�s de date et user
            Dim luser = Services.GetRequiredService(Of GestIpgRuntimeSettings)
            Dim dtPrec = _Bordereau.DateEncaissementCompta
            Dim sUserPrec = _Bordereau.UserEncaissementCompta
            If bArchiver Then
                ' Now is local machine time, and it is stored as the archiving date.
                _Bordereau.DateEncaissementCompta = Now
                _Bordereau.UserEncaissementCompta = luser.User.Nom
            Else
                ' Un-archiving writes Date.MinValue and String.Empty rather than Nothing, so these
                ' are the values saved for a batch that is not archived.
                _Bordereau.DateEncaissementCompta = Date.MinValue
                _Bordereau.UserEncaissementCompta = String.Empty
            End If
            ' The parent is notified after every save attempt, whatever SaveToDatabase returned;
            ' only the return value tells the caller whether the save succeeded.
            Dim bRes As Boolean = _Bordereau.SaveToDatabase
            If Not bRes Then
                _Bordereau.DateEncaissementCompta = dtPrec
                _Bordereau.UserEncaissementCompta = sUserPrec
            End If

            'Informer le parent
            OnBordereauUpdated(New BordereauUpdatedEventArgs(_Bordereau, ActionRealiseSurObjet.Modif))

            'C'est fini
            Return bRes
        End Function

        Private Sub Btn_EffacerBord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_EffacerBord.Click
            'On peut effacer le bordereau de l'interface en rappelant la m�thode 'Reset'
            Reset()
        End Sub

        Private Sub Btn_ExporterMuse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_ExporterMuse.Click
            'Exporter un fichier Muse contenant les data � mettre en ligne, pour tous les titres "v�rifi�s", "valid�s" et non "encaiss�s/archiv�s"
            If _Bordereau IsNot Nothing Then
                Dim proc As New ExportMuse(_Bordereau)

                'Acc�s au r�pertoire de stockage du fichier
                Dim ipgSet As New FacturationUserSettings

                ' The hourglass is set before the folder dialog opens and is restored only at the
                ' end of this block.
                Me.ParentCursorSetHourglass()
                Me.ParentStatusSetInfo(FormIcons.Ouvrir, "S�lection du r�pertoire de destination de fichier d'export MUSE ...")
                Me.dial_Folder.Description = "S�lectionner le r�pertoire d'extraction des fichiers MUSE"
                Me.dial_Folder.SelectedPath = ipgSet.ImportMuseFolder
                If Me.dial_Folder.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    'R�cup la valeur du folder
                    If Not String.IsNullOrEmpty(Me.dial_Folder.SelectedPath) Then
                        ' The chosen folder is stored in the settings before the export runs, so
                        ' it is kept even if the export produces nothing.
                        ipgSet.ImportMuseFolder = Me.dial_Folder.SelectedPath
                        Me.ParentStatusSetInfo(FormIcons.Disquette, "Cr�ation des fichiers d'export MUSE ...")

                        ' The archiving question is asked only when the export returns something;
                        ' a Nothing result skips archiving silently.
                        If proc.ExporterInterfaceEncaissements(Me.dial_Folder.SelectedPath) IsNot Nothing Then
                            'Export sans anicroche de ce qui doit �tre fait
                            'Demander s'il faut archiver le bordereau
                            Dim messBox As UserMessageResponse

                            ' {0} is replaced by the batch's full number label. Only the Oui
                            ' answer archives the batch.
                            messBox = UserMessage.MessageQuestion(MessageQuestionType.YesNo, "Archivage du bordereau", "Voulez-vous archiver le bordereau {0} suite � la g�n�ration de ce fichier d'encaissement ?", _Bordereau.LibelleNumeroBordereauComplet)

                            'Archivage du bordereau
                            If messBox = UserMessageResponse.Oui Then
                                ArchivageBordereau(True)
                            End If
                        End If
                    End If
                End If
                'Mise � jour affichage bordereau
                Me.MajCtl()
                Me.ParentResetAllStatusInfo()
                Me.ParentCursorSetDefaut()
            End If
        End Sub

        Private Sub Btn_Archiver_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Archiver.Click
            ' MajCtl reads HasEncaissementCompta from the in-memory batch, so the buttons follow
            ' the values saved; a failed save has put the old ones back.
            ArchivageBordereau(True)
            Me.MajCtl()
        End Sub

        Private Sub Btn_OterArchivage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_OterArchivage.Click
            ArchivageBordereau(False)
            Me.MajCtl()
        End Sub

        Private Sub Btn_ViewDetail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_ViewDetail.Click
            'On peut afficher le d�tail du bordereau en demandant au formulaire parent de traiter cette demande
            If _Bordereau Is Nothing Then
                'Effacer ce qui a �t� saisi, r�sultat identique (emp�cher double clic, par exemple)
                Reset()
            Else
                Me.ParentCursorSetHourglass()
                Me.ParentStatusSetInfo(FormIcons.Ouvrir, "Chargement et ouverture du d�tail du bordereau {0} en cours ...".ToFormatInvariant(_Bordereau.LibelleNumeroBordereauComplet))
                ' Handlers run before the next line, so the hourglass and status text stay up
                ' while the parent opens the detail.
                OnBordereauActionRequested(New BordereauEventArgs(_Bordereau, ControleBordereauAction.ShowDetail))
                Me.ParentResetAllStatusInfo()
                Me.ParentCursorSetDefaut()
            End If
        End Sub

        Private Sub Btn_MajTitres_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_MajTitres.Click
            'On peut effectuer la mise � jour des titres en demandant au formulaire parent de traiter cette demande
            If _Bordereau Is Nothing Then
                'Effacer ce qui a �t� saisi, r�sultat identique (emp�cher double clic, par exemple)
                Reset()
            Else

                Me.ParentCursorSetHourglass()
                Me.ParentStatusSetInfo(FormIcons.Ouvrir, "Chargement et ouverture de la mise � jour des titres du bordereau {0} en cours ...".ToFormatInvariant(_Bordereau.LibelleNumeroBordereauComplet))

                OnBordereauActionRequested(New BordereauEventArgs(_Bordereau, ControleBordereauAction.ShowDetailTitres))

                Me.ParentResetAllStatusInfo()
                Me.ParentCursorSetDefaut()
                ' RaiseEvent runs the handlers synchronously, so this Reset happens only after the
                ' parent has handled ShowDetailTitres. The batch is then cleared from the panel,
                ' unlike the ShowDetail path, which keeps it shown.
                Reset()
            End If
        End Sub

    End Class

End Namespace
