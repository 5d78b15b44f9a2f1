Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Diagnostics.CodeAnalysis
Imports Krypton.Toolkit
Imports Microsoft.VisualBasic.CompilerServices
Namespace Forms.Commandes
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InfoImportTiers
    Inherits Krypton.Toolkit.KryptonForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form.
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(InfoImportTiers))
        PictureBox1 = New PictureBox()
        KryptonWrapLabel1 = New KryptonWrapLabel()
        KryptonWrapLabel2 = New KryptonWrapLabel()
        PictureBox2 = New PictureBox()
        CType(PictureBox1, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox2, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' PictureBox1
        ' 
        PictureBox1.BorderStyle = BorderStyle.FixedSingle
        PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), Image)
        PictureBox1.Location = New Point(93, 66)
        PictureBox1.Margin = New Padding(4, 3, 4, 3)
        PictureBox1.Name = "PictureBox1"
        PictureBox1.Size = New Size(261, 290)
        PictureBox1.TabIndex = 0
        PictureBox1.TabStop = False
        ' 
        ' KryptonWrapLabel1
        ' 
        KryptonWrapLabel1.AutoSize = False
        KryptonWrapLabel1.Font = New Font("Segoe UI", 9F)
        KryptonWrapLabel1.ForeColor = Color.FromArgb(CByte(30), CByte(57), CByte(91))
        KryptonWrapLabel1.LabelStyle = LabelStyle.AlternateControl
        KryptonWrapLabel1.Location = New Point(14, 10)
        KryptonWrapLabel1.Margin = New Padding(4, 0, 4, 0)
        KryptonWrapLabel1.Name = "KryptonWrapLabel1"
        KryptonWrapLabel1.Size = New Size(421, 52)
        KryptonWrapLabel1.Text = "Pour importer une liste de tiers, il faut constituer un fichier excel en notant " &
        "les identifiants des tiers en les notant l'un sous l'autre sans blanc avec comme" &
        " titre ""id""." & vbCrLf
        ' 
        ' KryptonWrapLabel2
        ' 
        KryptonWrapLabel2.AutoSize = False
        KryptonWrapLabel2.Font = New Font("Segoe UI", 9F)
        KryptonWrapLabel2.ForeColor = Color.FromArgb(CByte(30), CByte(57), CByte(91))
        KryptonWrapLabel2.LabelStyle = LabelStyle.AlternateControl
        KryptonWrapLabel2.Location = New Point(14, 360)
        KryptonWrapLabel2.Margin = New Padding(4, 0, 4, 0)
        KryptonWrapLabel2.Name = "KryptonWrapLabel2"
        KryptonWrapLabel2.Size = New Size(421, 37)
        KryptonWrapLabel2.Text = "Il faut ensuite bien prendre note du nom de la feuille qui contient la liste et l" &
        "e reporter dans la case prévue à cette effet."
        ' 
        ' PictureBox2
        ' 
        PictureBox2.BorderStyle = BorderStyle.FixedSingle
        PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), Image)
        PictureBox2.Location = New Point(130, 400)
        PictureBox2.Margin = New Padding(4, 3, 4, 3)
        PictureBox2.Name = "PictureBox2"
        PictureBox2.Size = New Size(189, 112)
        PictureBox2.TabIndex = 4
        PictureBox2.TabStop = False
        ' 
        ' InfoImportTiers
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(449, 525)
        Controls.Add(PictureBox2)
        Controls.Add(KryptonWrapLabel2)
        Controls.Add(KryptonWrapLabel1)
        Controls.Add(PictureBox1)
        FormBorderStyle = FormBorderStyle.FixedSingle
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Margin = New Padding(4, 3, 4, 3)
        MaximizeBox = False
        MinimizeBox = False
        Name = "InfoImportTiers"
        Text = "Format du fichier Excel d'importation des tiers"
        CType(PictureBox1, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox2, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    Private WithEvents PictureBox1 As PictureBox
    Private WithEvents KryptonWrapLabel1 As KryptonWrapLabel
    Private WithEvents KryptonWrapLabel2 As KryptonWrapLabel
    Private WithEvents PictureBox2 As PictureBox
End Class
End Namespace
