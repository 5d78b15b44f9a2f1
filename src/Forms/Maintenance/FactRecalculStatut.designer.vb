Namespace Forms.Maintenance
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class FactRecalculStatut
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FactRecalculStatut))
        Me.Btn_Fermer = New Krypton.Toolkit.KryptonButton()
        Me.Btn_LanceTraitement = New Krypton.Toolkit.KryptonButton()
        Me.KryptonGroup1 = New Krypton.Toolkit.KryptonGroup()
        Me.ctl_Organisme = New Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector()
        Me.radTout = New Krypton.Toolkit.KryptonRadioButton()
        Me.radPrestation = New Krypton.Toolkit.KryptonRadioButton()
        Me.cmbTypePrestation = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        Me.ctlAnnee = New GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector()
        Me.KryptonLabel2 = New Krypton.Toolkit.KryptonLabel()
        Me.btnLoadFactures = New Krypton.Toolkit.KryptonButton()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        CType(Me.ctl_Organisme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTypePrestation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctlAnnee, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Btn_Fermer
        '
        Me.Btn_Fermer.Location = New System.Drawing.Point(527, 139)
        Me.Btn_Fermer.Name = "Btn_Fermer"
        Me.Btn_Fermer.Size = New System.Drawing.Size(82, 30)
        Me.Btn_Fermer.TabIndex = 3
        Me.Btn_Fermer.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), System.Drawing.Image)
        Me.Btn_Fermer.Values.Text = "Fermer"
        '
        'Btn_LanceTraitement
        '
        Me.Btn_LanceTraitement.Location = New System.Drawing.Point(159, 139)
        Me.Btn_LanceTraitement.Name = "Btn_LanceTraitement"
        Me.Btn_LanceTraitement.Size = New System.Drawing.Size(160, 29)
        Me.Btn_LanceTraitement.TabIndex = 2
        Me.Btn_LanceTraitement.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_LanceTraitement.Values.Image = CType(resources.GetObject("Btn_LanceTraitement.Values.Image"), System.Drawing.Image)
        Me.Btn_LanceTraitement.Values.Text = "Lancer le traitement"
        '
        'KryptonGroup1
        '
        Me.KryptonGroup1.Location = New System.Drawing.Point(0, 6)
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.ctl_Organisme)
        Me.KryptonGroup1.Panel.Controls.Add(Me.radTout)
        Me.KryptonGroup1.Panel.Controls.Add(Me.radPrestation)
        Me.KryptonGroup1.Panel.Controls.Add(Me.cmbTypePrestation)
        Me.KryptonGroup1.Panel.Controls.Add(Me.ctlAnnee)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel2)
        Me.KryptonGroup1.Size = New System.Drawing.Size(609, 127)
        Me.KryptonGroup1.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonGroup1.StateCommon.Border.Rounding = 7.0!
        Me.KryptonGroup1.TabIndex = 0
        '
        'ctl_Organisme
        '
        Me.ctl_Organisme.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Opaque
        Me.ctl_Organisme.DisplayMode = Lordaren.Winforms.KryptonToolkit.Controls.CtlOrganismeDisplayMode.All
        Me.ctl_Organisme.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctl_Organisme.LoadMode = Lordaren.Winforms.KryptonToolkit.Controls.CtlOrganismeLoadMode.FromDataBase
        Me.ctl_Organisme.Location = New System.Drawing.Point(175, 30)
        Me.ctl_Organisme.Name = "ctl_Organisme"
        Me.ctl_Organisme.Size = New System.Drawing.Size(413, 22)
        Me.ctl_Organisme.TabIndex = 2
        '
        'radTout
        '
        Me.radTout.Location = New System.Drawing.Point(45, 86)
        Me.radTout.Name = "radTout"
        Me.radTout.Size = New System.Drawing.Size(141, 20)
        Me.radTout.TabIndex = 5
        Me.radTout.Values.Text = "Toutes les prestations"
        '
        'radPrestation
        '
        Me.radPrestation.Checked = True
        Me.radPrestation.Location = New System.Drawing.Point(45, 60)
        Me.radPrestation.Name = "radPrestation"
        Me.radPrestation.Size = New System.Drawing.Size(161, 20)
        Me.radPrestation.TabIndex = 3
        Me.radPrestation.Values.Text = "Uniquement la prestation"
        '
        'cmbTypePrestation
        '
        Me.cmbTypePrestation.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Opaque
        Me.cmbTypePrestation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTypePrestation.Location = New System.Drawing.Point(212, 60)
        Me.cmbTypePrestation.Name = "cmbTypePrestation"
        Me.cmbTypePrestation.ShowLabel = False
        Me.cmbTypePrestation.Size = New System.Drawing.Size(376, 22)
        Me.cmbTypePrestation.TabIndex = 4
        Me.cmbTypePrestation.Titre = ""
        '
        'ctlAnnee
        '
        Me.ctlAnnee.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Opaque
        Me.ctlAnnee.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlAnnee.Location = New System.Drawing.Point(3, 30)
        Me.ctlAnnee.Name = "ctlAnnee"
        Me.ctlAnnee.Size = New System.Drawing.Size(168, 22)
        Me.ctlAnnee.TabIndex = 1
        Me.ctlAnnee.Titre = "Factures de l'année"
        '
        'KryptonLabel2
        '
        Me.KryptonLabel2.LabelStyle = CType(9, Krypton.Toolkit.LabelStyle)
        Me.KryptonLabel2.Location = New System.Drawing.Point(3, 3)
        Me.KryptonLabel2.Name = "KryptonLabel2"
        Me.KryptonLabel2.Size = New System.Drawing.Size(236, 29)
        Me.KryptonLabel2.TabIndex = 0
        Me.KryptonLabel2.Values.Text = "Paramètres du traitement"
        '
        'btnLoadFactures
        '
        Me.btnLoadFactures.Location = New System.Drawing.Point(0, 139)
        Me.btnLoadFactures.Name = "btnLoadFactures"
        Me.btnLoadFactures.Size = New System.Drawing.Size(153, 29)
        Me.btnLoadFactures.TabIndex = 1
        Me.btnLoadFactures.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnLoadFactures.Values.Image = CType(resources.GetObject("btnLoadFactures.Values.Image"), System.Drawing.Image)
        Me.btnLoadFactures.Values.Text = "Charger les factures"
        '
        'FactRecalculStatut
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(609, 197)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnLoadFactures)
        Me.Controls.Add(Me.KryptonGroup1)
        Me.Controls.Add(Me.Btn_Fermer)
        Me.Controls.Add(Me.Btn_LanceTraitement)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FactRecalculStatut"
        Me.ShowSizeGrip = False
        Me.ShowStatusStrip = True
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Facturation - Maintenance - Recalcul des statuts"
        Me.Controls.SetChildIndex(Me.Btn_LanceTraitement, 0)
        Me.Controls.SetChildIndex(Me.Btn_Fermer, 0)
        Me.Controls.SetChildIndex(Me.KryptonGroup1, 0)
        Me.Controls.SetChildIndex(Me.btnLoadFactures, 0)
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        Me.KryptonGroup1.Panel.PerformLayout()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctl_Organisme, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTypePrestation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlAnnee, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_LanceTraitement As Krypton.Toolkit.KryptonButton
    Private WithEvents KryptonGroup1 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel2 As Krypton.Toolkit.KryptonLabel
    Private WithEvents ctlAnnee As GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector
    Private WithEvents cmbTypePrestation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Private WithEvents radTout As Krypton.Toolkit.KryptonRadioButton
    Private WithEvents radPrestation As Krypton.Toolkit.KryptonRadioButton
    Private WithEvents btnLoadFactures As Krypton.Toolkit.KryptonButton
    Friend WithEvents ctl_Organisme As Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector
End Class
End Namespace
