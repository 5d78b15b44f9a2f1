Namespace Forms.Compta

    ''' <summary>
    '''Affichage des éléments restant à facturer sur les années antérieures à l'année sélectionnée
    ''' </summary>
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Public NotInheritable Class DetailOldAFacturer
        Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

        'Form remplace la méthode Dispose pour nettoyer la liste des composants.
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

        'Requise par le Concepteur Windows Form
        Private components As System.ComponentModel.IContainer

        'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
        'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
        'Ne la modifiez pas à l'aide de l'éditeur de code.
        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DetailOldAFacturer))
            Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
            Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
            Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
            Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
            Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
            Me.KryptonGroup2 = New Krypton.Toolkit.KryptonGroup()
            Me.Btn_Fermer = New Krypton.Toolkit.KryptonButton()
            Me.dGridPrestations = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
            Me.Col_Annee = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.Col_Libelle = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.Col_NbFactures = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.Col_LibelleTypeFacture = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.dBindPrestNbToFact = New System.Windows.Forms.BindingSource(Me.components)
            Me.lbl_TitreListeElements = New Krypton.Toolkit.KryptonLabel()
            Me.dBind_TiersSelected = New System.Windows.Forms.BindingSource(Me.components)
            Me.dBind_Tiers = New System.Windows.Forms.BindingSource(Me.components)
            CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.KryptonGroup2.Panel.SuspendLayout()
            CType(Me.dGridPrestations, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.dBindPrestNbToFact, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.dBind_TiersSelected, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.dBind_Tiers, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'KryptonGroup2
            '
            Me.KryptonGroup2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.KryptonGroup2.Location = New System.Drawing.Point(0, 86)
            Me.KryptonGroup2.Name = "KryptonGroup2"
            '
            'KryptonGroup2.Panel
            '
            Me.KryptonGroup2.Panel.Controls.Add(Me.Btn_Fermer)
            Me.KryptonGroup2.Panel.Controls.Add(Me.dGridPrestations)
            Me.KryptonGroup2.Panel.Controls.Add(Me.lbl_TitreListeElements)
            Me.KryptonGroup2.Size = New System.Drawing.Size(484, 250)
            Me.KryptonGroup2.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
            Me.KryptonGroup2.StateCommon.Border.Rounding = 7.0!
            Me.KryptonGroup2.TabIndex = 3
            '
            'Btn_Fermer
            '
            Me.Btn_Fermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.Btn_Fermer.Location = New System.Drawing.Point(403, 213)
            Me.Btn_Fermer.Name = "Btn_Fermer"
            Me.Btn_Fermer.Size = New System.Drawing.Size(70, 25)
            Me.Btn_Fermer.TabIndex = 8
            Me.Btn_Fermer.Values.DropDownArrowColor = System.Drawing.Color.Empty
            Me.Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), System.Drawing.Image)
            Me.Btn_Fermer.Values.Text = "Fermer"
            '
            'dGridPrestations
            '
            Me.dGridPrestations.AllowUserToAddRows = False
            Me.dGridPrestations.AllowUserToDeleteRows = False
            Me.dGridPrestations.AllowUserToResizeRows = False
            DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
            DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(198, Byte), Integer))
            DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
            Me.dGridPrestations.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
            Me.dGridPrestations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.dGridPrestations.AutoGenerateColumns = False
            Me.dGridPrestations.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.dGridPrestations.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_Annee, Me.Col_Libelle, Me.Col_NbFactures, Me.Col_LibelleTypeFacture})
            Me.dGridPrestations.DataSource = Me.dBindPrestNbToFact
            Me.dGridPrestations.DisableContextMenu = False
            Me.dGridPrestations.DisableTopLeftMenu = False
            Me.dGridPrestations.Location = New System.Drawing.Point(6, 33)
            Me.dGridPrestations.MultiSelect = False
            Me.dGridPrestations.Name = "dGridPrestations"
            Me.dGridPrestations.RowHeadersWidth = 20
            Me.dGridPrestations.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dGridPrestations.Size = New System.Drawing.Size(467, 174)
            Me.dGridPrestations.TabIndex = 7
            '
            'Col_Annee
            '
            Me.Col_Annee.DataPropertyName = "Annee"
            DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
            Me.Col_Annee.DefaultCellStyle = DataGridViewCellStyle2
            Me.Col_Annee.HeaderText = "Annee"
            Me.Col_Annee.Name = "Col_Annee"
            Me.Col_Annee.ReadOnly = True
            Me.Col_Annee.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
            '
            'Col_Libelle
            '
            Me.Col_Libelle.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
            Me.Col_Libelle.DataPropertyName = "LibellePrestation"
            DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
            Me.Col_Libelle.DefaultCellStyle = DataGridViewCellStyle3
            Me.Col_Libelle.FillWeight = 300.0!
            Me.Col_Libelle.HeaderText = "Type de prestation"
            Me.Col_Libelle.Name = "Col_Libelle"
            Me.Col_Libelle.ReadOnly = True
            Me.Col_Libelle.Width = 125
            '
            'Col_NbFactures
            '
            Me.Col_NbFactures.DataPropertyName = "NombreFacturesUnselected"
            DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
            DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.Col_NbFactures.DefaultCellStyle = DataGridViewCellStyle4
            Me.Col_NbFactures.HeaderText = "Nb. à facturer"
            Me.Col_NbFactures.Name = "Col_NbFactures"
            Me.Col_NbFactures.ReadOnly = True
            Me.Col_NbFactures.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
            '
            'Col_LibelleTypeFacture
            '
            Me.Col_LibelleTypeFacture.DataPropertyName = "LibelleTypeFacture"
            DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
            Me.Col_LibelleTypeFacture.DefaultCellStyle = DataGridViewCellStyle5
            Me.Col_LibelleTypeFacture.HeaderText = "Type"
            Me.Col_LibelleTypeFacture.Name = "Col_LibelleTypeFacture"
            Me.Col_LibelleTypeFacture.ReadOnly = True
            Me.Col_LibelleTypeFacture.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
            '
            'dBindPrestNbToFact
            '
            Me.dBindPrestNbToFact.DataSource = GetType(Lordaren.Facturation.Objets.AttenteFacturation)
            '
            'lbl_TitreListeElements
            '
            Me.lbl_TitreListeElements.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
            Me.lbl_TitreListeElements.Location = New System.Drawing.Point(3, 3)
            Me.lbl_TitreListeElements.Name = "lbl_TitreListeElements"
            Me.lbl_TitreListeElements.Size = New System.Drawing.Size(388, 29)
            Me.lbl_TitreListeElements.TabIndex = 6
            Me.lbl_TitreListeElements.Values.Text = "Liste des factures à faire antérieures à 2014"
            '
            'dBind_TiersSelected
            '
            Me.dBind_TiersSelected.DataSource = GetType(Lordaren.InterServices.Objets.Tiers)
            '
            'dBind_Tiers
            '
            Me.dBind_Tiers.AllowNew = False
            Me.dBind_Tiers.DataSource = GetType(Lordaren.InterServices.Objets.Tiers)
            '
            'DetailOldAFacturer
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.BanniereImage = CType(resources.GetObject("$this.BanniereImage"), System.Drawing.Image)
            Me.BanniereTexte = "Cette fenêtre liste les élements restants à facturer sur les années antérieures à " &
    "l'année sélectionnée."
            Me.BanniereTitre = "Liste des anciens éléments restants à facturer"
            Me.ClientSize = New System.Drawing.Size(484, 365)
            Me.Controls.Add(Me.KryptonGroup2)
            Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
            Me.MinimumSize = New System.Drawing.Size(500, 300)
            Me.Name = "DetailOldAFacturer"
            Me.ShowBanniere = True
            Me.ShowStatusStrip = True
            Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Détail des factures antérieures à 2014"
            Me.Controls.SetChildIndex(Me.KryptonGroup2, 0)
            CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).EndInit()
            Me.KryptonGroup2.Panel.ResumeLayout(False)
            Me.KryptonGroup2.Panel.PerformLayout()
            CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.dGridPrestations, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.dBindPrestNbToFact, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.dBind_TiersSelected, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.dBind_Tiers, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

        Private WithEvents dBind_Tiers As BindingSource
        Private WithEvents Col_DtEmission As DataGridViewTextBoxColumn
        Private WithEvents dBind_TiersSelected As BindingSource
        Private WithEvents KryptonGroup2 As Krypton.Toolkit.KryptonGroup
        Private WithEvents lbl_TitreListeElements As Krypton.Toolkit.KryptonLabel
        Private WithEvents dBindPrestNbToFact As BindingSource
        Private WithEvents dGridPrestations As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
        Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
        Private WithEvents Col_Annee As DataGridViewTextBoxColumn
        Private WithEvents Col_Libelle As DataGridViewTextBoxColumn
        Private WithEvents Col_NbFactures As DataGridViewTextBoxColumn
        Private WithEvents Col_LibelleTypeFacture As DataGridViewTextBoxColumn
    End Class
End Namespace
