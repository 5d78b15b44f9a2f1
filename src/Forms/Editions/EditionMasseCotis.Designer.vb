Imports Krypton.Toolkit
Imports GallaTor.Winforms.KryptonToolkit.Controls

Namespace Forms.Editions
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial NotInheritable Class EditionMasseCotis
    Inherits Global.Lordaren.Winforms.KryptonToolkit.Forms.Editions.BaseEditionMasse

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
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

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        radFacture = New KryptonRadioButton()
        radPrelevement_TitreNonTeste = New KryptonRadioButton()
        radTous = New KryptonRadioButton()
        radPrelevement_TitreRealise = New KryptonRadioButton()
        radPrelevement_TitreNonRealise = New KryptonRadioButton()
        radTousPrelOK = New KryptonRadioButton()
        cmbTypeCotisation = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        CType(GrpboxListe, ComponentModel.ISupportInitialize).BeginInit()
        CType(GrpboxSelection, ComponentModel.ISupportInitialize).BeginInit()
        CType(cmbTypeCotisation, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' GrpboxListe
        ' 
        GrpboxListe.Size = New Size(850, 395)
        GrpboxListe.StateCommon.Border.DrawBorders = CType((((PaletteDrawBorders.Top Or PaletteDrawBorders.Bottom) Or PaletteDrawBorders.Left) Or PaletteDrawBorders.Right), PaletteDrawBorders)
        GrpboxListe.StateCommon.Border.Rounding = 7F
        ' 
        ' GrpboxSelection
        ' 
        GrpboxSelection.Size = New Size(850, 80)
        GrpboxSelection.StateCommon.Border.DrawBorders = CType((((PaletteDrawBorders.Top Or PaletteDrawBorders.Bottom) Or PaletteDrawBorders.Left) Or PaletteDrawBorders.Right), PaletteDrawBorders)
        GrpboxSelection.StateCommon.Border.Rounding = 7F
        GrpboxSelection.Panel.Controls.AddRange(New Control() {radTous, radTousPrelOK, radPrelevement_TitreRealise, radFacture, radPrelevement_TitreNonRealise, radPrelevement_TitreNonTeste, cmbTypeCotisation})
        ' 
        ' radFacture
        ' 
        radFacture.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        radFacture.Location = New Point(299, 24)
        radFacture.Name = "radFacture"
        radFacture.Size = New Size(62, 20)
        radFacture.TabIndex = 3
        radFacture.Values.Text = "Facture"
        ' 
        ' radPrelevement_TitreNonTeste
        ' 
        radPrelevement_TitreNonTeste.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        radPrelevement_TitreNonTeste.Location = New Point(572, 24)
        radPrelevement_TitreNonTeste.Name = "radPrelevement_TitreNonTeste"
        radPrelevement_TitreNonTeste.Size = New Size(207, 20)
        radPrelevement_TitreNonTeste.TabIndex = 5
        radPrelevement_TitreNonTeste.Values.Text = "Prélèvement - Titre réalisé ou non"
        ' 
        ' radTous
        ' 
        radTous.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        radTous.Location = New Point(299, 3)
        radTous.Name = "radTous"
        radTous.Size = New Size(48, 20)
        radTous.TabIndex = 0
        radTous.Values.Text = "Tous"
        ' 
        ' radPrelevement_TitreRealise
        ' 
        radPrelevement_TitreRealise.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        radPrelevement_TitreRealise.Location = New Point(576, 2)
        radPrelevement_TitreRealise.Name = "radPrelevement_TitreRealise"
        radPrelevement_TitreRealise.Size = New Size(165, 20)
        radPrelevement_TitreRealise.TabIndex = 2
        radPrelevement_TitreRealise.Values.Text = "Prélèvement - Titre réalisé"
        ' 
        ' radPrelevement_TitreNonRealise
        ' 
        radPrelevement_TitreNonRealise.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        radPrelevement_TitreNonRealise.Location = New Point(355, 24)
        radPrelevement_TitreNonRealise.Name = "radPrelevement_TitreNonRealise"
        radPrelevement_TitreNonRealise.Size = New Size(189, 20)
        radPrelevement_TitreNonRealise.TabIndex = 4
        radPrelevement_TitreNonRealise.Values.Text = "Prélèvement - Titre non réalisé"
        ' 
        ' radTousPrelOK
        ' 
        radTousPrelOK.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        radTousPrelOK.Checked = True
        radTousPrelOK.Location = New Point(355, 3)
        radTousPrelOK.Name = "radTousPrelOK"
        radTousPrelOK.Size = New Size(219, 20)
        radTousPrelOK.TabIndex = 1
        radTousPrelOK.Values.Text = "Facture + Prélèvement (Titre réalisé)"
        ' 
        ' cmbTypeCotisation
        ' 
        cmbTypeCotisation.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        cmbTypeCotisation.BackColor = Color.White
        cmbTypeCotisation.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.Standard
        cmbTypeCotisation.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        cmbTypeCotisation.Location = New Point(12, 43)
        cmbTypeCotisation.Name = "cmbTypeCotisation"
        cmbTypeCotisation.Size = New Size(696, 22)
        cmbTypeCotisation.TabIndex = 9
        cmbTypeCotisation.Titre = "Type de cotisation"
        ' 
        ' EditionMasseCotis
        ' 
        AutoScaleDimensions = New SizeF(6F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(850, 511)
        Name = "EditionMasseCotis"
        ShowStatusStrip = True
        Text = "EditionMasseFact"
        TitreFenetre = "EditionMasseFact"
        CType(GrpboxListe, ComponentModel.ISupportInitialize).EndInit()
        CType(GrpboxSelection, ComponentModel.ISupportInitialize).EndInit()
        CType(cmbTypeCotisation, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Private WithEvents radFacture As KryptonRadioButton
    Private WithEvents radPrelevement_TitreNonTeste As KryptonRadioButton
    Private WithEvents radTous As KryptonRadioButton
    Private WithEvents radPrelevement_TitreRealise As KryptonRadioButton
    Private WithEvents radPrelevement_TitreNonRealise As KryptonRadioButton
    Private WithEvents radTousPrelOK As KryptonRadioButton
    Private WithEvents cmbTypeCotisation As LabeledComboBox
End Class
End Namespace
