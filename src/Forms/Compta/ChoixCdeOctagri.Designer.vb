Imports GallaTor.Winforms.KryptonToolkit.Forms

Namespace Forms.Compta
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class ChoixCdeOctagri
    Inherits BaseForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChoixCdeOctagri))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnLinkCdeOctagri = New Krypton.Toolkit.KryptonButton()
        Me.dbindCommandes = New System.Windows.Forms.BindingSource(Me.components)
        Me.KryptonGroup1 = New Krypton.Toolkit.KryptonGroup()
        Me.KryptonLabel3 = New Krypton.Toolkit.KryptonLabel()
        Me.dGridCommandes = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
        Me.btnFermer = New Krypton.Toolkit.KryptonButton()
        Me.Titre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EnCours = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LibelleStatut = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MontantHT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MontantTVA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MontantTtc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dbindCommandes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        Me.KryptonGroup1.SuspendLayout()
        CType(Me.dGridCommandes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnLinkCdeOctagri
        '
        Me.btnLinkCdeOctagri.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLinkCdeOctagri.Enabled = False
        Me.btnLinkCdeOctagri.Location = New System.Drawing.Point(8, 256)
        Me.btnLinkCdeOctagri.Name = "btnLinkCdeOctagri"
        Me.btnLinkCdeOctagri.Size = New System.Drawing.Size(241, 28)
        Me.btnLinkCdeOctagri.TabIndex = 26
        Me.btnLinkCdeOctagri.Values.Image = CType(resources.GetObject("btnLinkCdeOctagri.Values.Image"), System.Drawing.Image)
        Me.btnLinkCdeOctagri.Values.Text = "Voir la commande Octagri s�lectionn�e"
        '
        'dbindCommandes
        '
        Me.dbindCommandes.DataSource = GetType(Lordaren.Octagri.Objets.CommandeOctagri)
        '
        'KryptonGroup1
        '
        Me.KryptonGroup1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonGroup1.Location = New System.Drawing.Point(0, 84)
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.btnLinkCdeOctagri)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel3)
        Me.KryptonGroup1.Panel.Controls.Add(Me.dGridCommandes)
        Me.KryptonGroup1.Panel.Controls.Add(Me.btnFermer)
        Me.KryptonGroup1.Size = New System.Drawing.Size(745, 302)
        Me.KryptonGroup1.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonGroup1.StateCommon.Border.Rounding = 7.0!
        Me.KryptonGroup1.TabIndex = 6
        '
        'KryptonLabel3
        '
        Me.KryptonLabel3.LabelStyle = Krypton.Toolkit.LabelStyle.TitleControl
        Me.KryptonLabel3.Location = New System.Drawing.Point(3, 10)
        Me.KryptonLabel3.Name = "KryptonLabel3"
        Me.KryptonLabel3.Size = New System.Drawing.Size(461, 24)
        Me.KryptonLabel3.TabIndex = 0
        Me.KryptonLabel3.Values.Text = "Liste des commandes Octagri rattach�es � cette facture"
        '
        'dGridCommandes
        '
        Me.dGridCommandes.AllowUserToAddRows = False
        Me.dGridCommandes.AllowUserToDeleteRows = False
        Me.dGridCommandes.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(198, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        Me.dGridCommandes.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dGridCommandes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dGridCommandes.AutoGenerateColumns = False
        Me.dGridCommandes.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dGridCommandes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Titre, Me.EnCours, Me.LibelleStatut, Me.MontantHT, Me.MontantTVA, Me.MontantTtc})
        Me.dGridCommandes.DataSource = Me.dbindCommandes
        Me.dGridCommandes.DisableContextMenu = False
        Me.dGridCommandes.DisableTopLeftMenu = False
        Me.dGridCommandes.Location = New System.Drawing.Point(8, 40)
        Me.dGridCommandes.Name = "dGridCommandes"
        Me.dGridCommandes.ReadOnly = True
        Me.dGridCommandes.RowHeadersWidth = 20
        Me.dGridCommandes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGridCommandes.Size = New System.Drawing.Size(723, 210)
        Me.dGridCommandes.TabIndex = 6
        '
        'btnFermer
        '
        Me.btnFermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFermer.Location = New System.Drawing.Point(661, 257)
        Me.btnFermer.Name = "btnFermer"
        Me.btnFermer.Size = New System.Drawing.Size(70, 27)
        Me.btnFermer.TabIndex = 8
        Me.btnFermer.Values.Image = CType(resources.GetObject("btnFermer.Values.Image"), System.Drawing.Image)
        Me.btnFermer.Values.Text = "Fermer"
        '
        'Titre
        '
        Me.Titre.DataPropertyName = "Titre"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Titre.DefaultCellStyle = DataGridViewCellStyle2
        Me.Titre.HeaderText = "Titre"
        Me.Titre.Name = "Titre"
        Me.Titre.ReadOnly = True
        Me.Titre.Width = 57
        '
        'EnCours
        '
        Me.EnCours.DataPropertyName = "EnCours"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "C2"
        Me.EnCours.DefaultCellStyle = DataGridViewCellStyle3
        Me.EnCours.HeaderText = "Reste � payer"
        Me.EnCours.Name = "EnCours"
        Me.EnCours.ReadOnly = True
        Me.EnCours.Width = 102
        '
        'LibelleStatut
        '
        Me.LibelleStatut.DataPropertyName = "LibelleStatut"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.LibelleStatut.DefaultCellStyle = DataGridViewCellStyle4
        Me.LibelleStatut.HeaderText = "Statut"
        Me.LibelleStatut.Name = "LibelleStatut"
        Me.LibelleStatut.ReadOnly = True
        Me.LibelleStatut.Width = 64
        '
        'MontantHT
        '
        Me.MontantHT.DataPropertyName = "MontantHT"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "C2"
        Me.MontantHT.DefaultCellStyle = DataGridViewCellStyle5
        Me.MontantHT.HeaderText = "Total HT"
        Me.MontantHT.Name = "MontantHT"
        Me.MontantHT.ReadOnly = True
        Me.MontantHT.Width = 78
        '
        'MontantTVA
        '
        Me.MontantTVA.DataPropertyName = "MontantTVA"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "C2"
        Me.MontantTVA.DefaultCellStyle = DataGridViewCellStyle6
        Me.MontantTVA.HeaderText = "Total TVA"
        Me.MontantTVA.Name = "MontantTVA"
        Me.MontantTVA.ReadOnly = True
        Me.MontantTVA.Width = 84
        '
        'MontantTtc
        '
        Me.MontantTtc.DataPropertyName = "MontantTtc"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "C2"
        Me.MontantTtc.DefaultCellStyle = DataGridViewCellStyle7
        Me.MontantTtc.HeaderText = "Total TTC"
        Me.MontantTtc.Name = "MontantTtc"
        Me.MontantTtc.ReadOnly = True
        Me.MontantTtc.Width = 84
        '
        'ChoixCdeOctagri
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BanniereImage = CType(resources.GetObject("$this.BanniereImage"), System.Drawing.Image)
        Me.BanniereTexte = "Cette facture a �t� int�gr�e dans Octagri en plusieurs commandes. Choisissez lequ" &
    "elle vous souhaitez visualiser dans Octagri."
        Me.BanniereTitre = "Facture reli�e � plusieurs commandes Octagri"
        Me.ClientSize = New System.Drawing.Size(745, 411)
        Me.Controls.Add(Me.KryptonGroup1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(761, 450)
        Me.Name = "ChoixCdeOctagri"
        Me.ShowBanniere = True
        Me.ShowStatusStrip = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Choix de la commande Octagri � visualiser"
        Me.Controls.SetChildIndex(Me.KryptonGroup1, 0)
        CType(Me.dbindCommandes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        Me.KryptonGroup1.Panel.PerformLayout()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.ResumeLayout(False)
        CType(Me.dGridCommandes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents dbindCommandes As BindingSource

    Private WithEvents btnLinkCdeOctagri As Krypton.Toolkit.KryptonButton
    Private WithEvents KryptonGroup1 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel3 As Krypton.Toolkit.KryptonLabel
    Private WithEvents dGridCommandes As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Private WithEvents btnFermer As Krypton.Toolkit.KryptonButton

    Friend WithEvents Titre As DataGridViewTextBoxColumn
    Friend WithEvents EnCours As DataGridViewTextBoxColumn
    Friend WithEvents LibelleStatut As DataGridViewTextBoxColumn

    Friend WithEvents MontantHT As DataGridViewTextBoxColumn
    Friend WithEvents MontantTVA As DataGridViewTextBoxColumn
    Friend WithEvents MontantTtc As DataGridViewTextBoxColumn

End Class
End Namespace
