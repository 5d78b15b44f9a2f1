Namespace Forms.CompteTiers

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial NotInheritable Class MajCotisation
        Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

        Private components As System.ComponentModel.IContainer

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.dBindCotisation = New System.Windows.Forms.BindingSource(Me.components)
            Me.dBindFacture = New System.Windows.Forms.BindingSource(Me.components)
            Me.grpCotisation = New Krypton.Toolkit.KryptonGroup()
            Me.txtOrganisme = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
            Me.txtAnnee = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
            Me.txtTiers = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
            Me.txtSecteurCL = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
            Me.dtCreation = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
            Me.dtValeur = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
            Me.txtCommentaire = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
            Me.grpFacture = New Krypton.Toolkit.KryptonGroup()
            Me.txtFacture = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
            Me.txtTotalTtc = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
            Me.txtReste = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
            Me.Btn_Enregistrer = New Krypton.Toolkit.KryptonButton()
            Me.Btn_Annuler = New Krypton.Toolkit.KryptonButton()
            Me.Btn_Fermer = New Krypton.Toolkit.KryptonButton()
            CType(Me.dBindCotisation, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.dBindFacture, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.grpCotisation.Panel.SuspendLayout()
            Me.grpFacture.Panel.SuspendLayout()
            Me.SuspendLayout()
            '
            'dBindCotisation
            '
            Me.dBindCotisation.DataSource = GetType(Lordaren.Facturation.Objets.Cotisation)
            '
            'dBindFacture
            '
            Me.dBindFacture.DataSource = GetType(Lordaren.Facturation.Objets.Facture)
            '
            'grpCotisation
            '
            Me.grpCotisation.Location = New System.Drawing.Point(12, 92)
            Me.grpCotisation.Name = "grpCotisation"
            Me.grpCotisation.Size = New System.Drawing.Size(520, 196)
            Me.grpCotisation.Panel.Controls.Add(Me.txtOrganisme)
            Me.grpCotisation.Panel.Controls.Add(Me.txtAnnee)
            Me.grpCotisation.Panel.Controls.Add(Me.txtTiers)
            Me.grpCotisation.Panel.Controls.Add(Me.txtSecteurCL)
            Me.grpCotisation.Panel.Controls.Add(Me.dtCreation)
            Me.grpCotisation.Panel.Controls.Add(Me.dtValeur)
            Me.grpCotisation.Panel.Controls.Add(Me.txtCommentaire)
            '
            'txtOrganisme
            '
            Me.txtOrganisme.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindCotisation, "LibelleOrganismeNomCourt", True))
            Me.txtOrganisme.LabelText = "Organisme"
            Me.txtOrganisme.Location = New System.Drawing.Point(8, 8)
            Me.txtOrganisme.Name = "txtOrganisme"
            Me.txtOrganisme.ReadOnly = True
            Me.txtOrganisme.Size = New System.Drawing.Size(240, 24)
            '
            'txtAnnee
            '
            Me.txtAnnee.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindCotisation, "LibelleAnnee", True))
            Me.txtAnnee.LabelText = "Année"
            Me.txtAnnee.Location = New System.Drawing.Point(264, 8)
            Me.txtAnnee.Name = "txtAnnee"
            Me.txtAnnee.ReadOnly = True
            Me.txtAnnee.Size = New System.Drawing.Size(240, 24)
            '
            'txtTiers
            '
            Me.txtTiers.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindCotisation, "FormattedNumeroTiers", True))
            Me.txtTiers.LabelText = "N° tiers"
            Me.txtTiers.Location = New System.Drawing.Point(8, 40)
            Me.txtTiers.Name = "txtTiers"
            Me.txtTiers.ReadOnly = True
            Me.txtTiers.Size = New System.Drawing.Size(240, 24)
            '
            'txtSecteurCL
            '
            Me.txtSecteurCL.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindCotisation, "SecteurCL", True))
            Me.txtSecteurCL.LabelText = "Secteur CL"
            Me.txtSecteurCL.Location = New System.Drawing.Point(264, 40)
            Me.txtSecteurCL.Name = "txtSecteurCL"
            Me.txtSecteurCL.ReadOnly = True
            Me.txtSecteurCL.Size = New System.Drawing.Size(240, 24)
            '
            'dtCreation
            '
            Me.dtCreation.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dBindCotisation, "DateCreation", True))
            Me.dtCreation.DateEnabled = False
            Me.dtCreation.LabelText = "Créée le"
            Me.dtCreation.Location = New System.Drawing.Point(8, 72)
            Me.dtCreation.Name = "dtCreation"
            Me.dtCreation.Size = New System.Drawing.Size(240, 24)
            '
            'dtValeur
            '
            Me.dtValeur.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dBindCotisation, "DateValeur", True))
            Me.dtValeur.DateEnabled = False
            Me.dtValeur.LabelText = "Date de valeur"
            Me.dtValeur.Location = New System.Drawing.Point(264, 72)
            Me.dtValeur.Name = "dtValeur"
            Me.dtValeur.Size = New System.Drawing.Size(240, 24)
            '
            'txtCommentaire
            '
            Me.txtCommentaire.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindCotisation, "Commentaire", True))
            Me.txtCommentaire.LabelText = "Commentaire"
            Me.txtCommentaire.Location = New System.Drawing.Point(8, 104)
            Me.txtCommentaire.MaxLength = 500
            Me.txtCommentaire.Multiline = True
            Me.txtCommentaire.Name = "txtCommentaire"
            Me.txtCommentaire.Size = New System.Drawing.Size(496, 76)
            '
            'grpFacture
            '
            Me.grpFacture.Location = New System.Drawing.Point(12, 296)
            Me.grpFacture.Name = "grpFacture"
            Me.grpFacture.Size = New System.Drawing.Size(520, 72)
            Me.grpFacture.Panel.Controls.Add(Me.txtFacture)
            Me.grpFacture.Panel.Controls.Add(Me.txtTotalTtc)
            Me.grpFacture.Panel.Controls.Add(Me.txtReste)
            '
            'txtFacture
            '
            Me.txtFacture.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindFacture, "LibelleNumeroFactureComplet", True))
            Me.txtFacture.LabelText = "Facture"
            Me.txtFacture.Location = New System.Drawing.Point(8, 8)
            Me.txtFacture.Name = "txtFacture"
            Me.txtFacture.ReadOnly = True
            Me.txtFacture.Size = New System.Drawing.Size(496, 24)
            '
            'txtTotalTtc
            '
            Me.txtTotalTtc.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindFacture, "LibelleTotalTtc", True))
            Me.txtTotalTtc.LabelText = "Total TTC"
            Me.txtTotalTtc.Location = New System.Drawing.Point(8, 38)
            Me.txtTotalTtc.Name = "txtTotalTtc"
            Me.txtTotalTtc.ReadOnly = True
            Me.txtTotalTtc.Size = New System.Drawing.Size(240, 24)
            '
            'txtReste
            '
            Me.txtReste.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindFacture, "RestePayer", True, System.Windows.Forms.DataSourceUpdateMode.Never, Nothing, "C2"))
            Me.txtReste.LabelText = "Reste à payer"
            Me.txtReste.Location = New System.Drawing.Point(264, 38)
            Me.txtReste.Name = "txtReste"
            Me.txtReste.ReadOnly = True
            Me.txtReste.Size = New System.Drawing.Size(240, 24)
            '
            'Btn_Enregistrer
            '
            Me.Btn_Enregistrer.Location = New System.Drawing.Point(192, 380)
            Me.Btn_Enregistrer.Name = "Btn_Enregistrer"
            Me.Btn_Enregistrer.Size = New System.Drawing.Size(110, 28)
            Me.Btn_Enregistrer.Values.Text = "Enregistrer"
            '
            'Btn_Annuler
            '
            Me.Btn_Annuler.Location = New System.Drawing.Point(308, 380)
            Me.Btn_Annuler.Name = "Btn_Annuler"
            Me.Btn_Annuler.Size = New System.Drawing.Size(110, 28)
            Me.Btn_Annuler.Values.Text = "Annuler"
            '
            'Btn_Fermer
            '
            Me.Btn_Fermer.Location = New System.Drawing.Point(424, 380)
            Me.Btn_Fermer.Name = "Btn_Fermer"
            Me.Btn_Fermer.Size = New System.Drawing.Size(110, 28)
            Me.Btn_Fermer.Values.Text = "Fermer"
            '
            'MajCotisation
            '
            Me.BanniereTexte = "Cotisation facturée au tiers"
            Me.BanniereTitre = "Cotisation n°{0}"
            Me.ClientSize = New System.Drawing.Size(546, 444)
            Me.Controls.Add(Me.grpCotisation)
            Me.Controls.Add(Me.grpFacture)
            Me.Controls.Add(Me.Btn_Enregistrer)
            Me.Controls.Add(Me.Btn_Annuler)
            Me.Controls.Add(Me.Btn_Fermer)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "MajCotisation"
            Me.ShowBanniere = True
            Me.ShowInTaskbar = False
            Me.ShowStatusStrip = True
            Me.Text = "Cotisation"
            CType(Me.dBindCotisation, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.dBindFacture, System.ComponentModel.ISupportInitialize).EndInit()
            Me.grpCotisation.Panel.ResumeLayout(False)
            Me.grpFacture.Panel.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

        Private WithEvents dBindCotisation As System.Windows.Forms.BindingSource
        Private WithEvents dBindFacture As System.Windows.Forms.BindingSource
        Private WithEvents grpCotisation As Krypton.Toolkit.KryptonGroup
        Private WithEvents txtOrganisme As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents txtAnnee As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents txtTiers As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents txtSecteurCL As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents dtCreation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
        Private WithEvents dtValeur As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
        Private WithEvents txtCommentaire As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents grpFacture As Krypton.Toolkit.KryptonGroup
        Private WithEvents txtFacture As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents txtTotalTtc As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents txtReste As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents Btn_Enregistrer As Krypton.Toolkit.KryptonButton
        Private WithEvents Btn_Annuler As Krypton.Toolkit.KryptonButton
        Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton

    End Class

End Namespace
