Namespace Forms.Commandes
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
       Partial Class CreerLotCde
           Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: the following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CreerLotCde))
        Me.Ctl_MajLotCde = New Lordaren.Facturation.Winforms.KryptonToolkit.Controls.CtlMajLotCde()
        CType(Me.Ctl_MajLotCde, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Ctl_MajLotCde
        '
        Me.Ctl_MajLotCde.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Ctl_MajLotCde.Location = New System.Drawing.Point(3, 83)
        Me.Ctl_MajLotCde.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Ctl_MajLotCde.Name = "Ctl_MajLotCde"
        Me.Ctl_MajLotCde.Size = New System.Drawing.Size(563, 144)
        Me.Ctl_MajLotCde.TabIndex = 0
        '
        'CreerLotCde
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BanniereImage = CType(resources.GetObject("$this.BanniereImage"), System.Drawing.Image)
        Me.BanniereTexte = "Veuillez entrer les caractéristiques du lot de commandes que vous souhaitez créer" &
    "."
        Me.BanniereTitre = "Création d'un nouveau lot de commandes"
        Me.ClientSize = New System.Drawing.Size(572, 253)
        Me.Controls.Add(Me.Ctl_MajLotCde)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CreerLotCde"
        Me.ShowBanniere = True
        Me.ShowSizeGrip = False
        Me.ShowStatusStrip = True
        Me.Text = "Créer un nouveau lot de commandes"
        Me.Controls.SetChildIndex(Me.Ctl_MajLotCde, 0)
        CType(Me.Ctl_MajLotCde, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents Ctl_MajLotCde As Facturation.Winforms.KryptonToolkit.Controls.CtlMajLotCde
End Class
End Namespace
