Imports System.Data
Imports System.Linq
Imports Lordaren.Facturation.Winforms
Imports Lordaren.Facturation.Objets
Imports Lordaren.InterServices.Objets
Imports GallaTor.UI.Core
Imports GallaTor.Objets.References
Imports GallaTor.Objets.Core
Imports GallaTor.Extensions
Imports GallaTor.UI.Specialized
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports UIM = GallaTor.UI.Core.UserMessage

Namespace Forms.Maintenance
 <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
 Partial Public NotInheritable Class DiversTraitements
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DiversTraitements))
        Me.cmbTypeExtraction = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        Me.Btn_Fermer = New Krypton.Toolkit.KryptonButton()
        Me.Btn_LanceTraitement = New Krypton.Toolkit.KryptonButton()
        Me.dial_Folder = New System.Windows.Forms.FolderBrowserDialog()
        Me.KryptonGroup1 = New Krypton.Toolkit.KryptonGroup()
        Me.KryptonLabel1 = New Krypton.Toolkit.KryptonLabel()
        CType(Me.cmbTypeExtraction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbTypeExtraction
        '
        Me.cmbTypeExtraction.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTypeExtraction.BackColor = System.Drawing.Color.White
        Me.cmbTypeExtraction.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Editable
        Me.cmbTypeExtraction.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTypeExtraction.Location = New System.Drawing.Point(3, 35)
        Me.cmbTypeExtraction.Name = "cmbTypeExtraction"
        Me.cmbTypeExtraction.Size = New System.Drawing.Size(727, 22)
        Me.cmbTypeExtraction.TabIndex = 7
        Me.cmbTypeExtraction.Titre = "Type de traitement"
        '
        'Btn_Fermer
        '
        Me.Btn_Fermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Fermer.Location = New System.Drawing.Point(661, 86)
        Me.Btn_Fermer.Name = "Btn_Fermer"
        Me.Btn_Fermer.Size = New System.Drawing.Size(82, 30)
        Me.Btn_Fermer.TabIndex = 6
        Me.Btn_Fermer.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), System.Drawing.Image)
        Me.Btn_Fermer.Values.Text = "Fermer"
        '
        'Btn_LanceTraitement
        '
        Me.Btn_LanceTraitement.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_LanceTraitement.Location = New System.Drawing.Point(0, 86)
        Me.Btn_LanceTraitement.Name = "Btn_LanceTraitement"
        Me.Btn_LanceTraitement.Size = New System.Drawing.Size(143, 29)
        Me.Btn_LanceTraitement.TabIndex = 5
        Me.Btn_LanceTraitement.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_LanceTraitement.Values.Image = CType(resources.GetObject("Btn_LanceTraitement.Values.Image"), System.Drawing.Image)
        Me.Btn_LanceTraitement.Values.Text = "Lancer le traitement"
        '
        'KryptonGroup1
        '
        Me.KryptonGroup1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonGroup1.Location = New System.Drawing.Point(0, 6)
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel1)
        Me.KryptonGroup1.Panel.Controls.Add(Me.cmbTypeExtraction)
        Me.KryptonGroup1.Size = New System.Drawing.Size(743, 74)
        Me.KryptonGroup1.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonGroup1.StateCommon.Border.Rounding = 7.0!
        Me.KryptonGroup1.TabIndex = 7
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.LabelStyle = Krypton.Toolkit.LabelStyle.TitlePanel
        Me.KryptonLabel1.Location = New System.Drawing.Point(3, 3)
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.Size = New System.Drawing.Size(236, 29)
        Me.KryptonLabel1.TabIndex = 0
        Me.KryptonLabel1.Values.Text = "Paramètres du traitement"
        '
        'DiversTraitements
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(743, 144)
        Me.ControlBox = False
        Me.Controls.Add(Me.KryptonGroup1)
        Me.Controls.Add(Me.Btn_Fermer)
        Me.Controls.Add(Me.Btn_LanceTraitement)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DiversTraitements"
        Me.ShowSizeGrip = False
        Me.ShowStatusStrip = True
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Facturation - Maintenance - Traitements divers"
        Me.Controls.SetChildIndex(Me.Btn_LanceTraitement, 0)
        Me.Controls.SetChildIndex(Me.Btn_Fermer, 0)
        Me.Controls.SetChildIndex(Me.KryptonGroup1, 0)
        CType(Me.cmbTypeExtraction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        Me.KryptonGroup1.Panel.PerformLayout()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_LanceTraitement As Krypton.Toolkit.KryptonButton
    Private WithEvents cmbTypeExtraction As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Private WithEvents dial_Folder As FolderBrowserDialog
    Private WithEvents KryptonGroup1 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel1 As Krypton.Toolkit.KryptonLabel

#Region " Constantes "
    Private Const _TXT_FICTIF As String = "!!FICTIF!!"

#End Region

#Region " Constructeurs "


    ''' <summary>
    ''' The service provider goes to the base form before the designer builds the controls.
    ''' </summary>
    Public Sub New(ByVal services As IServiceProvider)
        MyBase.New(services)

        ' Cet appel est requis par le Concepteur Windows Form.
        Me.InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

#End Region

#Region " Evènements de la fiche "
    Private Sub For_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim lstItem As New IntegerComboItemCollection
        lstItem.Add(2, "Correction des mises en facturation")
        lstItem.Add(3, "Transfert des adhésions au prélevement actives du C.L 67 et 68 vers la Chambre Régionale")
        lstItem.Add(5, "Suppression de tous les paiements par défaut sur les prélèvements automatiques")
        lstItem.Add(6, "Retraitement des cotisations 2009-2010 pour cohérence avec modèle de données C.V.O")
        lstItem.Add(7, "Calcul de l'IBAN sur l'ensemble des autorisations de prélèvement")
        lstItem.Add(8, "Recalcul de l'ensemble des bordereaux de cotisation")
        lstItem.Add(9, "Décalage (-1 an) des dates début/fin d'autorisation qui sont supérieures à la date du jour")
        lstItem.Add(10, "Mettre une date d'encaissement par défaut à tous les bordereaux gérés ensuite sous MUSE")
        lstItem.Add(11, "Transfert des éléments des anciennes chambres non soldés vers la CARA - Lot 1")
        lstItem.Add(12, "Transfert des éléments des anciennes chambres non soldés vers la CARA - Lot 2")
        lstItem.Add(13, "Transfert des éléments des anciennes chambres non soldés vers la CARA - Lot 3")
        lstItem.Add(14, "Basculement des transfert de dettes ATM dans le nouveau modèle de données")
        lstItem.Add(15, "Rattachement cotisations ATM transferées au bordereau de transfert")
        lstItem.Add(16, "Recalcul des bilans CVO - A partir des bilans existants")
        lstItem.Add(17, "Recalcul des bilans CVO - Sur toutes les pièces")
        lstItem.Add(18, "Recalcul statut dette ATM si payée")
        lstItem.Add(19, "Transfert des adhésions au prélevement actives de la CARA vers la CAIA au 01/01/2016")
        lstItem.Add(20, "Fin 2022 (Lot correctif n°1) - Corrections arrondis sur factures de type OCTAGRI + Divers corrections liées à la CVO")
        lstItem.Add(21, "Fin 2022 (Lot correctif n°2) - Recalcul de tous les bordereaux et demandes de facturation de 2021 et 2022")
        lstItem.Add(22, "Cotisations 2023 - Séparation entre partie 'Chambre' et CIE")
        lstItem.Add(23, "Recalcul du statut de toutes les factures OCTAGRI")
        lstItem.Add(24, "Cotisations 2024 - Séparation entre partie 'Chambre' et CIE")
        lstItem.Add(25, "Cotisations 2025 - Séparation entre partie 'Chambre' et CIE")
        ' Sorted by descending id, so the most recent jobs appear first: 25 at the top, 2 at the
        ' bottom.
        Me.cmbTypeExtraction.Initialize(lstItem.OrderByDescending(Function(el) el.Id).ToList)

    End Sub
#End Region

#Region " Boutons de la zone de commandes "
    Private Sub Btn_Fermer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Fermer.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Runs the job chosen in the list. The hourglass is set before dispatch and restored only once
    ''' the selected job returns, so a long job keeps the busy cursor for its whole run.
    ''' </summary>
    Private Sub Btn_LanceExtraction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_LanceTraitement.Click

        Me.CursorSetHourglass()
        ' The selected value is the id given in For_Load, and the list and this Select must stay
        ' in step. An id with no matching Case does nothing. Ids 1 and 4 appear in neither, and 3
        ' only shows a message.
        Select Case CType(Me.cmbTypeExtraction.SelectedValue, Integer)
            Case 2
                Me.Traitement2()
            Case 3
                ' Job 3 never runs from this screen, whatever the date.
                UIM.MessageCritical("Fonction désactivée !", "Ce traitement a été désactivé le 09/01/2009, après la réalisation du traitement.")
            Case 5
                'Transfert des adhésions du CADAG vers le module C.V.O
                Me.Traitement5()
            Case 6
                'Traitement concernant le transfert des données de 2009 vers le module de gestion CVO
                Me.Traitement6()
            Case 7
                'Calcul de l'IBAN sur l'ensemble des autorisations de prélèvement
                Me.Traitement7()
            Case 8
                'Recalcul de l'ensemble des bordereaux de cotisation
                Me.Traitement8()
            Case 9
                'Décalage (-1 an) des dates début/fin d'autorisation qui sont supérieures à la date du jour
                If Now.Date > New Date(2012, 2, 9) Then
                    UIM.MessageCritical("Fonction désactivée !", "Ce traitement a été désactivé après le 09/02/2012, suite à la mise en place d'un correctif dans le programme.")
                Else
                    Me.Traitement9()
                End If
            Case 10
                'Mettre une date d'encaissement par défaut à tous les bordereaux gérés ensuite sous MUSE.
                If Now.Date > New Date(2013, 2, 4) Then
                    UIM.MessageCritical("Fonction désactivée !", "Ce traitement a été désactivé après le 04/02/2013, suite à la mise en route de cette fonctionnalité.")
                Else
                    Me.Traitement10()
                End If

            Case 11
                'Transfert des éléments des anciennes chambres non soldés vers la CARA - Lot 1.
                If Now.Date > New Date(2013, 7, 2) Then
                    UIM.MessageCritical("Fonction désactivée !", "Ce traitement a été désactivé après le 02/07/2013, suite au basculement vers la CARA.")
                Else
                    Me.Traitement11()
                End If
            Case 12
                'Transfert des éléments des anciennes chambres non soldés vers la CARA - Lot 2.
                If Now.Date > New Date(2013, 7, 15) Then
                    UIM.MessageCritical("Fonction désactivée !", "Ce traitement a été désactivé après le 15/07/2013, suite au basculement vers la CARA.")
                Else
                    Me.Traitement12()
                End If
            Case 13
                'Transfert des éléments des anciennes chambres non soldés vers la CARA - Lot 3.
                If Now.Date > New Date(2013, 7, 25) Then
                    UIM.MessageCritical("Fonction désactivée !", "Ce traitement a été désactivé après le 25/07/2013, suite au basculement vers la CARA.")
                Else
                    Me.Traitement13()
                End If
            Case 14
                'Transfert des éléments des anciennes chambres non soldés vers la CARA - Dettes ATM.
                If Now.Date > New Date(2014, 6, 3) Then
                    UIM.MessageCritical("Fonction désactivée !", "Ce traitement a été désactivé après le 03/06/2014, suite au basculement vers le nouveau modèle de données.")
                Else
                    Me.Traitement14()
                End If
            Case 15
                'Rattachement cotisations ATM transferées au bordereau de transfert.
                If Now.Date > New Date(2014, 9, 19) Then
                    UIM.MessageCritical("Fonction désactivée !", "Ce traitement a été désactivé après le 19/09/2014, suite à la réalisation du rattachement.")
                Else
                    Me.Traitement15()
                End If
            Case 16
                'Recalcul des bilans CVO - A partir des bilans existants.
                Me.Traitement16(True)

            Case 17
                'Recalcul des bilans CVO - Sur toutes les pièces.
                Me.Traitement16(False)

            Case 18
                'Recalcul statut dette ATM si payée.
                Me.Traitement18()

            Case 19
                'Transfert des adhésions au prélèvement actives de la CARA vers la CAIA au 01/01/2016.
                If Now.Date > New Date(2016, 1, 11) Then
                    UIM.MessageCritical("Fonction désactivée !", "Ce traitement a été désactivé après le 11/01/2016, suite à la réalisation du transfert.")
                Else
                    Me.Traitement19()
                End If
            Case 20
                'Fin 2022 (Lot correctif n°1) - Corrections arrondis sur factures de type OCTAGRI + Divers corrections liées à la CVO
                If Now.Date > New Date(2023, 1, 1) Then
                    UIM.MessageCritical("Fonction désactivée !", "Ce traitement a été désactivé après le 01/01/2023, suite à la mise en place du correctif sur les arrondis des factures de type 'OCTAGRI'.")
                Else
                    Me.Traitement20()
                End If
            Case 21
                'Fin 2022 (Lot correctif n°2) - Recalcul de tous les bordereaux et demandes de facturation de 2021 et 2022
                If Now.Date > New Date(2023, 1, 1) Then
                    UIM.MessageCritical("Fonction désactivée !", "Ce traitement a été désactivé après le 01/01/2023, suite à la mise en place du correctif sur les arrondis des factures de type 'OCTAGRI'.")
                Else
                    Me.Traitement21()
                End If
            Case 22
                'Cotisations 2023 - Séparation entre partie 'Chambre' et CIE
                Me.Traitement22()
            Case 23
                'Recalcul du statut de toutes les factures OCTAGRI
                Me.Traitement23()
            Case 24
                'Cotisations 2024 - Séparation entre partie 'Chambre' et CIE
                Me.Traitement24()
            Case 25
                'Cotisations 2025 - Séparation entre partie 'Chambre' et CIE
                Me.Traitement25()

        End Select
        ' Restored after any job, including the ones that only showed a disabled message.
        Me.CursorSetDefaut()

    End Sub

#End Region

#Region " Méthodes privées "
    Private Sub Traitement2()

        ' -------------------------------------------------------------------------------------
        ' Correction des mises en facturation
        ' -------------------------------------------------------------------------------------
        Dim lstDemFac As DemandeFacturationCollection
        Dim objOrganisme As Organisme
        Dim intNbFac As Integer
        Dim intCpt1, intCpt2 As Integer

        ' On ne traite que le CD67 pour cette opération
        objOrganisme = Organisme.GetOrganisme("EDE67")

        ' Covers every billing year from 2004 through the current year, inclusive. For example, in
        ' 2025 that is 22 yearly loads.
        For intCpt1 = 2004 To Date.Now.Year

            lstDemFac = DemandeFacturationCollection.Load(New Annee(intCpt1), objOrganisme, True, False, AddressOf Me.HandleBaseFormEvents)
            ' A year with no billing requests, or one that returns Nothing, is skipped without
            ' touching the progress bar.
            If lstDemFac IsNot Nothing AndAlso lstDemFac.Count <> 0 Then

                Me.CursorSetHourglass()
                ' The progress bar is re-sized to the request count of each year, and counts again from 0.
                Me.ProgressBarInitialize(lstDemFac.Count)
                intCpt2 = 0
                For Each objDemande As DemandeFacturation In lstDemFac
                    intCpt2 += 1
                    Me.ProgressBarSetValue(intCpt2)
                    Me.StatusSetInfo(FormIcons.Import, String.Concat("Traitement de la demande de facturation n°", objDemande.IdDemandeFacturation.ToNumberInvariantString, " en cours ...."))
                    ' On liste l'ensemble des factures de la demande de facturation
                    For Each objFac As Facture In objDemande.Factures
                        Dim blnRecalculer As Boolean = False
                        ' An invoice not yet put into billing is billed as of the request's
                        ' validation date, with the second date one month later. For example,
                        ' 15/03/2010 gives 15/04/2010.
                        If objFac.EstMiseFacturation = False Then
                            objFac.MettreFacturation(objDemande.DateValidation, objDemande.DateValidation.AddMonths(1), Nothing)
                            blnRecalculer = True
                        End If
                        ' A type "P" invoice with no payment gets one automatic payment of its
                        ' full total, dated on the validation date. Invoices that already have a
                        ' payment are left alone.
                        If objFac.TypeFacture = "P" And objFac.NombrePaiements = 0 Then
                            Dim objPai As New Paiement
                            objPai.CodeFacture = objFac.IdFacture
                            objPai.DatePaiement = objDemande.DateValidation
                            objPai.MontantPaye = objFac.MontantTotal
                            objPai.CodeTypePaiement = "P"
                            objPai.Detail = String.Empty
                            objPai.EstAutomatique = True
                            ' The payment is saved on its own and then added to the invoice's
                            ' Paiements. The recalculation below therefore runs with it in the
                            ' list.
                            objPai.SaveToDatabase()
                            objFac.Paiements.Add(objPai)
                            blnRecalculer = True
                        End If

                        ' On recalcule les montants puis on sauvegarde la facture en base de données.
                        If blnRecalculer Then
                            objFac.RecalculTotaux()
                            objFac.SaveToDatabase()
                            ' Counts invoices, not corrections. An invoice fixed both ways still
                            ' adds 1.
                            intNbFac += 1
                        End If

                    Next
                Next
                ' Cleared after each year that had requests.
                Me.StatusClearInfo()
                Me.ProgressBarReset()

            End If

        Next intCpt1

        ' Affichage du message de fin de traitement
        UIM.MessageInformation("Fin de traitement", _
                                   "La correction des mises en facturation s'est terminée avec succès." & Environment.NewLine & _
                                   "L'opération a corrigé " & intNbFac.ToNumberInvariantString & " factures.")

    End Sub

    ''' <summary>
    ''' Private and never called from Btn_LanceExtraction_Click, which only shows a disabled message
    ''' for job 3.
    ''' </summary>
    Private Sub Traitement3()

        ' -------------------------------------------------------------------------------------
        ' Transfert des adhésions au prélèvement actives du C.L 67 et 68 vers la Chambre 
        ' Régionale.
        ' 
        ' --- Spécifications :
        ' [-1] : Pour l'ensemble des autorisations de prélèvement dont la catégorie prestation est
        '   du CLAIT, mettre la date de fin d'autorisation à la veille de l'année du basculement.
        '   Exemples :
        '       - Basculement du C.L 68 : 01/01/2009 => Date fin d'autorisation := 31/12/2008
        '       - Basculement du C.L 67 : 01/01/2009 => Date fin d'autorisation := 31/12/2008
        ' [-2] : Pour les autorisations de prélèvement précédemment modifiées, créer de nouvelles
        '   adhésions au prélèvement pour la CRAEL sous la catégorie prestation du C.L Alsace.
        '-------------------------------------------------------------------------------------
        Dim intNbMaj As Integer     ' Le nombre de lignes mises à jour
        Dim intNbIns As Integer     ' Le nombre de lignes d'insertions
        Dim objCatPrest As Lordaren.Facturation.Objets.CategoriePrestation
        Dim objAdhPrelAuto As AdhesionPrelAuto
        Dim intCpt As Integer
        Dim lstCollAdhPrelAuto As AdhesionPrelAutoCollection
        Dim objAdhPrelAutoNew As AdhesionPrelAuto
        Dim lstCollAdhPrelAutoMaj As AdhesionPrelAutoCollection
        Dim objOrg As Organisme

        ' Initialisation des familles
        objOrg = Organisme.GetOrganisme("CRAEL")
        ' Every new authorisation is attached to this CLAIT category of CRAEL. If it cannot be
        ' loaded, the job stops before anything is read or changed.
        objCatPrest = Lordaren.Facturation.Objets.CategoriePrestation.GetCategoriePrestation(objOrg, "CLAIT")
        If objCatPrest Is Nothing Then
            UIM.MessageCritical("Fin de traitement", "La catégorie <CLAIT> pour l'organisme <CRAEL> n'a pa pû être chargée.")
            Exit Sub
        End If

        ' Chargement des autorisations de prélèvement
        lstCollAdhPrelAuto = Lordaren.Facturation.Objets.AdhesionPrelAutoCollection.Load(False, AddressOf Me.HandleBaseFormEvents)
        ' A Nothing or empty load ends the job with a message, before the progress bar is sized.
        If lstCollAdhPrelAuto Is Nothing OrElse lstCollAdhPrelAuto.Count = 0 Then
            UIM.MessageCritical("Fin de traitement", "Aucune autorisation de prélèvement n'a été trouvée.")
            Exit Sub
        End If

        ' Recherche des autorisations modifiées
        Me.CursorSetHourglass()
        Me.ProgressBarInitialize(lstCollAdhPrelAuto.Count)
        ' Holds both the closed CLAIT authorisations and the new CRAEL ones, so they are saved
        ' together in one SaveToDatabase call.
        lstCollAdhPrelAutoMaj = AdhesionPrelAutoCollection.NewInstance()
        For Each objAdhPrelAuto In lstCollAdhPrelAuto
            intCpt += 1
            Me.ProgressBarSetValue(intCpt)
            ' The authorisation id fills the {0} placeholder in the status text.
            Me.StatusSetInfo(FormIcons.Import, "Traitement de l'autorisation n°{0} en cours ....", objAdhPrelAuto.IdAdhesion)
            ' ===========================================================
            ' On traite uniquement les autorisations concernant les CLAIT
            ' ===========================================================
            If objAdhPrelAuto.CodeCategoriePrestation = "CLAIT" Then

                ' En excluant les adhésions nouvelles créées dans la table de transfert
                If Not (objAdhPrelAuto.CodeOrganisme = "EDE67" And objAdhPrelAuto.DateFinAutorisation <> Nothing) Then

                    ' // --------------------------------------------------------------------------
                    ' // - Ajout des autorisations mises à jour à la Collection des autorisations
                    ' // --------------------------------------------------------------------------
                    ' Mise à jour de la date de fin d'autorisation de CLAIT si modifiée
                    If objAdhPrelAuto.DateFinAutorisation <> New DateOnly(2008, 12, 31) Then
                        ' The end date is only reassigned when it differs, so intNbMaj counts only
                        ' authorisations whose date actually changed. The new authorisation below
                        ' is still created either way.
                        objAdhPrelAuto.DateFinAutorisation = New DateOnly(2008, 12, 31)
                        ' Nothing is written until the single save after the loop. An invalid
                        ' authorisation therefore ends the job with no database change. The
                        ' progress bar and status text are left as they are.
                        If Not objAdhPrelAuto.Validate() Then Exit Sub
                        ' Ajout à la collection des autorisations mises à jour
                        lstCollAdhPrelAutoMaj.Add(objAdhPrelAuto)
                        intNbMaj += 1
                    End If

                    ' // --------------------------------------------------------------------------
                    ' // - Création de la nouvelle ligne d'autorisation avec nouvelle cat de presta
                    ' // --------------------------------------------------------------------------
                    objAdhPrelAutoNew = New AdhesionPrelAuto
                    ' Only the third-party number and the bank details are copied from the old
                    ' authorisation. The category and the dates come from this job.
                    objAdhPrelAutoNew.NumeroTiers = objAdhPrelAuto.NumeroTiers
                    objAdhPrelAutoNew.CategoriePrestation = objCatPrest
                    ' The new authorisation runs from 01/01/2009 to 02/01/2009, right after the
                    ' 31/12/2008 end set on the old one.
                    objAdhPrelAutoNew.DateDebutAutorisation = New DateOnly(2009, 1, 1)
                    objAdhPrelAutoNew.DateFinAutorisation = New DateOnly(2009, 1, 2)
                    objAdhPrelAutoNew.CodeBanque = objAdhPrelAuto.CodeBanque
                    objAdhPrelAutoNew.CodeGuichet = objAdhPrelAuto.CodeGuichet
                    objAdhPrelAutoNew.NumCompte = objAdhPrelAuto.NumCompte
                    objAdhPrelAutoNew.CleRib = objAdhPrelAuto.CleRib
                    objAdhPrelAutoNew.NomBanque = objAdhPrelAuto.NomBanque
                    ' The observation is stamped with the run date in the short date format of the
                    ' current culture.
                    objAdhPrelAutoNew.Observations = "Chargé automatiquement à l'initialisation des autorisations de prélèvement C.L de la Chambre Regionale d'Agriculture le " & System.DateTime.Now.ToShortDateString & "."
                    If Not objAdhPrelAutoNew.Validate() Then Exit Sub
                    ' Ajout à la collection des autorisations mises à jour
                    lstCollAdhPrelAutoMaj.Add(objAdhPrelAutoNew)
                    intNbIns += 1

                End If

            End If

        Next

        ' Sauvegarde des adhésions au prélèvement automatique
        If lstCollAdhPrelAutoMaj.SaveToDatabase() Then
            ' Status and progress are cleared in both branches, so the form looks the same after a
            ' failed save.
            Me.StatusClearInfo()
            Me.ProgressBarReset()
            ' Affichage du message de fin de traitement
            UIM.MessageInformation("Fin de traitement", _
                                   "Le traitement s'est terminée avec succès." & Environment.NewLine & _
                                   "L'opération a mis à jour {0} autorisations et créé {1} autorisations.", _
                                   intNbMaj, _
                                   intNbIns)
        Else
            Me.StatusClearInfo()
            Me.ProgressBarReset()
            UIM.MessageCritical("Fin de traitement", "Une erreur s'est produite dans le traitement.")
        End If

    End Sub

#End Region

End Class
End Namespace
