Imports GallaTor.Winforms.KryptonToolkit.Controls

Namespace Controls

  <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
  <System.CodeDom.Compiler.GeneratedCode("WinformsDesigner", "1.0.0.0")>
  Partial Class CtlFactureMajLotPaiements
    ''' <summary>
    ''' Required designer variable.
    ''' </summary>
    Private components As ComponentModel.IContainer

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    Protected Overrides Sub Dispose(disposing As Boolean)
      If disposing AndAlso (components IsNot Nothing) Then
        components.Dispose()
      End If
      MyBase.Dispose(disposing)
    End Sub

#Region "Windows Form Designer generated code"

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    <Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
      Me.components = New System.ComponentModel.Container()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlFactureMajLotPaiements))
      Me.Btn_CompositionLot = New Krypton.Toolkit.KryptonButton()
      Me.Btn_Modifier = New Krypton.Toolkit.KryptonButton()
      Me.Txt_Commentaire = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
      Me.dBind_Lot = New System.Windows.Forms.BindingSource(Me.components)
      Me.Txt_NbPaiements = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
      Me.Txt_SommeTotale = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
      Me.Btn_Creer = New Krypton.Toolkit.KryptonButton()
      Me.Btn_Imprimer = New Krypton.Toolkit.KryptonButton()
      Me.Btn_OterValidation = New Krypton.Toolkit.KryptonButton()
      Me.Btn_Valider = New Krypton.Toolkit.KryptonButton()
      Me.DtPick_DtValidation = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
      Me.DtPick_DtEmission = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector()
      Me.Txt_NumOrdre = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
      Me.Btn_New = New Krypton.Toolkit.KryptonButton()
      Me.Btn_Effacer = New Krypton.Toolkit.KryptonButton()
      Me.Btn_Supprimer = New Krypton.Toolkit.KryptonButton()
      Me.Lbl_Titre = New Krypton.Toolkit.KryptonLabel()
      Me.grpBoxComposition = New GallaTor.Winforms.KryptonToolkit.Controls.GroupBoxPanel()
      Me.grpBoxCaracteristique = New GallaTor.Winforms.KryptonToolkit.Controls.GroupBoxPanel()
      Me.txtLibelle = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
      CType(Me.Txt_Commentaire, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.dBind_Lot, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.Txt_NbPaiements, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.Txt_SommeTotale, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.DtPick_DtValidation, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.DtPick_DtEmission, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.Txt_NumOrdre, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.grpBoxComposition, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.grpBoxComposition.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.grpBoxComposition.Panel.SuspendLayout()
      CType(Me.grpBoxCaracteristique, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.grpBoxCaracteristique.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.grpBoxCaracteristique.Panel.SuspendLayout()
      CType(Me.txtLibelle, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'Btn_CompositionLot
      '
      Me.Btn_CompositionLot.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.Btn_CompositionLot.Location = New System.Drawing.Point(132, 35)
      Me.Btn_CompositionLot.Name = "Btn_CompositionLot"
      Me.Btn_CompositionLot.Size = New System.Drawing.Size(137, 26)
      Me.Btn_CompositionLot.TabIndex = 2
      Me.Btn_CompositionLot.Values.DropDownArrowColor = System.Drawing.Color.Empty
      Me.Btn_CompositionLot.Values.Image = CType(resources.GetObject("Btn_CompositionLot.Values.Image"), System.Drawing.Image)
      Me.Btn_CompositionLot.Values.Text = "Composition du lot"
      '
      'Btn_Modifier
      '
      Me.Btn_Modifier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.Btn_Modifier.Location = New System.Drawing.Point(409, 127)
      Me.Btn_Modifier.Name = "Btn_Modifier"
      Me.Btn_Modifier.Size = New System.Drawing.Size(84, 26)
      Me.Btn_Modifier.TabIndex = 4
      Me.Btn_Modifier.Values.DropDownArrowColor = System.Drawing.Color.Empty
      Me.Btn_Modifier.Values.Image = CType(resources.GetObject("Btn_Modifier.Values.Image"), System.Drawing.Image)
      Me.Btn_Modifier.Values.Text = "Modifier"
      '
      'Txt_Commentaire
      '
      Me.Txt_Commentaire.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.Txt_Commentaire.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBind_Lot, "Commentaire", True))
      Me.Txt_Commentaire.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Txt_Commentaire.LabelText = "Commentaire"
      Me.Txt_Commentaire.Location = New System.Drawing.Point(6, 54)
      Me.Txt_Commentaire.MaxLength = 32767
      Me.Txt_Commentaire.Name = "Txt_Commentaire"
      Me.Txt_Commentaire.Size = New System.Drawing.Size(300, 22)
      Me.Txt_Commentaire.TabIndex = 3
      Me.Txt_Commentaire.TextBackColor = System.Drawing.Color.Empty
      '
      'dBind_Lot
      '
      Me.dBind_Lot.DataSource = GetType(Lordaren.Facturation.Objets.LotPaiements)
      '
      'Txt_NbPaiements
      '
      Me.Txt_NbPaiements.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBind_Lot, "NombrePaiements", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
      Me.Txt_NbPaiements.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Txt_NbPaiements.LabelText = "Nb. paiements"
      Me.Txt_NbPaiements.Location = New System.Drawing.Point(3, 6)
      Me.Txt_NbPaiements.MaxLength = 32767
      Me.Txt_NbPaiements.Name = "Txt_NbPaiements"
      Me.Txt_NbPaiements.ReadOnly = True
      Me.Txt_NbPaiements.Size = New System.Drawing.Size(130, 22)
      Me.Txt_NbPaiements.TabIndex = 0
      Me.Txt_NbPaiements.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
      Me.Txt_NbPaiements.TextBackColor = System.Drawing.Color.Empty
      '
      'Txt_SommeTotale
      '
      Me.Txt_SommeTotale.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBind_Lot, "TotalTTC", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Nothing, "C2"))
      Me.Txt_SommeTotale.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Txt_SommeTotale.LabelText = "Somme "
      Me.Txt_SommeTotale.Location = New System.Drawing.Point(132, 6)
      Me.Txt_SommeTotale.MaxLength = 32767
      Me.Txt_SommeTotale.Name = "Txt_SommeTotale"
      Me.Txt_SommeTotale.ReadOnly = True
      Me.Txt_SommeTotale.Size = New System.Drawing.Size(137, 22)
      Me.Txt_SommeTotale.TabIndex = 1
      Me.Txt_SommeTotale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      Me.Txt_SommeTotale.TextBackColor = System.Drawing.Color.Empty
      '
      'Btn_Creer
      '
      Me.Btn_Creer.Location = New System.Drawing.Point(6, 76)
      Me.Btn_Creer.Name = "Btn_Creer"
      Me.Btn_Creer.Size = New System.Drawing.Size(104, 26)
      Me.Btn_Creer.TabIndex = 4
      Me.Btn_Creer.Values.DropDownArrowColor = System.Drawing.Color.Empty
      Me.Btn_Creer.Values.Image = CType(resources.GetObject("Btn_Creer.Values.Image"), System.Drawing.Image)
      Me.Btn_Creer.Values.Text = "Créer ce lot"
      '
      'Btn_Imprimer
      '
      Me.Btn_Imprimer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.Btn_Imprimer.Location = New System.Drawing.Point(493, 127)
      Me.Btn_Imprimer.Name = "Btn_Imprimer"
      Me.Btn_Imprimer.Size = New System.Drawing.Size(110, 26)
      Me.Btn_Imprimer.TabIndex = 5
      Me.Btn_Imprimer.Values.DropDownArrowColor = System.Drawing.Color.Empty
      Me.Btn_Imprimer.Values.Image = CType(resources.GetObject("Btn_Imprimer.Values.Image"), System.Drawing.Image)
      Me.Btn_Imprimer.Values.Text = "Imprimer ce lot"
      '
      'Btn_OterValidation
      '
      Me.Btn_OterValidation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.Btn_OterValidation.Location = New System.Drawing.Point(215, 76)
      Me.Btn_OterValidation.Name = "Btn_OterValidation"
      Me.Btn_OterValidation.Size = New System.Drawing.Size(91, 26)
      Me.Btn_OterValidation.TabIndex = 7
      Me.Btn_OterValidation.Values.DropDownArrowColor = System.Drawing.Color.Empty
      Me.Btn_OterValidation.Values.Image = CType(resources.GetObject("Btn_OterValidation.Values.Image"), System.Drawing.Image)
      Me.Btn_OterValidation.Values.Text = "Oter valid."
      '
      'Btn_Valider
      '
      Me.Btn_Valider.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.Btn_Valider.Location = New System.Drawing.Point(145, 76)
      Me.Btn_Valider.Name = "Btn_Valider"
      Me.Btn_Valider.Size = New System.Drawing.Size(64, 26)
      Me.Btn_Valider.TabIndex = 6
      Me.Btn_Valider.Values.DropDownArrowColor = System.Drawing.Color.Empty
      Me.Btn_Valider.Values.Image = CType(resources.GetObject("Btn_Valider.Values.Image"), System.Drawing.Image)
      Me.Btn_Valider.Values.Text = "Valider"
      '
      'DtPick_DtValidation
      '
      Me.DtPick_DtValidation.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dBind_Lot, "DateCompta", True))
      Me.DtPick_DtValidation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.DtPick_DtValidation.LabelText = "Validé le"
      Me.DtPick_DtValidation.Location = New System.Drawing.Point(6, 80)
      Me.DtPick_DtValidation.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
      Me.DtPick_DtValidation.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
      Me.DtPick_DtValidation.Name = "DtPick_DtValidation"
      Me.DtPick_DtValidation.ReadOnly = True
      Me.DtPick_DtValidation.Size = New System.Drawing.Size(134, 21)
      Me.DtPick_DtValidation.TabIndex = 5
      '
      'DtPick_DtEmission
      '
      Me.DtPick_DtEmission.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.DtPick_DtEmission.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.dBind_Lot, "DateCreation", True))
      Me.DtPick_DtEmission.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.DtPick_DtEmission.LabelText = "créé le"
      Me.DtPick_DtEmission.Location = New System.Drawing.Point(175, 6)
      Me.DtPick_DtEmission.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
      Me.DtPick_DtEmission.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
      Me.DtPick_DtEmission.Name = "DtPick_DtEmission"
      Me.DtPick_DtEmission.ReadOnly = True
      Me.DtPick_DtEmission.Size = New System.Drawing.Size(131, 21)
      Me.DtPick_DtEmission.TabIndex = 1
      '
      'Txt_NumOrdre
      '
      Me.Txt_NumOrdre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.Txt_NumOrdre.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBind_Lot, "LibelleNumeroLot", True))
      Me.Txt_NumOrdre.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Txt_NumOrdre.LabelText = "N° d'ordre du lot"
      Me.Txt_NumOrdre.Location = New System.Drawing.Point(5, 6)
      Me.Txt_NumOrdre.MaxLength = 32767
      Me.Txt_NumOrdre.Name = "Txt_NumOrdre"
      Me.Txt_NumOrdre.ReadOnly = True
      Me.Txt_NumOrdre.Size = New System.Drawing.Size(164, 22)
      Me.Txt_NumOrdre.TabIndex = 0
      Me.Txt_NumOrdre.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
      Me.Txt_NumOrdre.TextBackColor = System.Drawing.Color.Empty
      '
      'Btn_New
      '
      Me.Btn_New.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.Btn_New.Location = New System.Drawing.Point(438, 4)
      Me.Btn_New.Name = "Btn_New"
      Me.Btn_New.Size = New System.Drawing.Size(92, 26)
      Me.Btn_New.TabIndex = 1
      Me.Btn_New.Values.DropDownArrowColor = System.Drawing.Color.Empty
      Me.Btn_New.Values.Image = CType(resources.GetObject("Btn_New.Values.Image"), System.Drawing.Image)
      Me.Btn_New.Values.Text = "Nouveau lot"
      '
      'Btn_Effacer
      '
      Me.Btn_Effacer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.Btn_Effacer.Location = New System.Drawing.Point(536, 4)
      Me.Btn_Effacer.Name = "Btn_Effacer"
      Me.Btn_Effacer.Size = New System.Drawing.Size(66, 26)
      Me.Btn_Effacer.TabIndex = 6
      Me.Btn_Effacer.Values.DropDownArrowColor = System.Drawing.Color.Empty
      Me.Btn_Effacer.Values.Image = CType(resources.GetObject("Btn_Effacer.Values.Image"), System.Drawing.Image)
      Me.Btn_Effacer.Values.Text = "Effacer"
      '
      'Btn_Supprimer
      '
      Me.Btn_Supprimer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.Btn_Supprimer.Location = New System.Drawing.Point(327, 127)
      Me.Btn_Supprimer.Name = "Btn_Supprimer"
      Me.Btn_Supprimer.Size = New System.Drawing.Size(82, 26)
      Me.Btn_Supprimer.TabIndex = 7
      Me.Btn_Supprimer.Values.DropDownArrowColor = System.Drawing.Color.Empty
      Me.Btn_Supprimer.Values.Image = CType(resources.GetObject("Btn_Supprimer.Values.Image"), System.Drawing.Image)
      Me.Btn_Supprimer.Values.Text = "Supprimer"
      '
      'Lbl_Titre
      '
      Me.Lbl_Titre.LabelStyle = Krypton.Toolkit.LabelStyle.NormalPanel
      Me.Lbl_Titre.Location = New System.Drawing.Point(3, 4)
      Me.Lbl_Titre.Name = "Lbl_Titre"
      Me.Lbl_Titre.Size = New System.Drawing.Size(388, 29)
      Me.Lbl_Titre.TabIndex = 0
      Me.Lbl_Titre.Values.Text = "Saisie / Modification d'un lot de paiements"
      '
      'grpBoxComposition
      '
      Me.grpBoxComposition.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.grpBoxComposition.CaptionStyle = Krypton.Toolkit.LabelStyle.ItalicPanel
      Me.grpBoxComposition.Location = New System.Drawing.Point(327, 33)
      Me.grpBoxComposition.Name = "grpBoxComposition"
      '
      'grpBoxComposition.Panel
      '
      Me.grpBoxComposition.Panel.Controls.Add(Me.Btn_CompositionLot)
      Me.grpBoxComposition.Panel.Controls.Add(Me.Txt_NbPaiements)
      Me.grpBoxComposition.Panel.Controls.Add(Me.Txt_SommeTotale)
      Me.grpBoxComposition.Size = New System.Drawing.Size(276, 88)
      Me.grpBoxComposition.TabIndex = 3
      Me.grpBoxComposition.Values.Heading = "Composition du lot"
      '
      'grpBoxCaracteristique
      '
      Me.grpBoxCaracteristique.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.grpBoxCaracteristique.Location = New System.Drawing.Point(6, 33)
      Me.grpBoxCaracteristique.Name = "grpBoxCaracteristique"
      '
      'grpBoxCaracteristique.Panel
      '
      Me.grpBoxCaracteristique.Panel.Controls.Add(Me.txtLibelle)
      Me.grpBoxCaracteristique.Panel.Controls.Add(Me.DtPick_DtEmission)
      Me.grpBoxCaracteristique.Panel.Controls.Add(Me.Txt_NumOrdre)
      Me.grpBoxCaracteristique.Panel.Controls.Add(Me.Txt_Commentaire)
      Me.grpBoxCaracteristique.Panel.Controls.Add(Me.DtPick_DtValidation)
      Me.grpBoxCaracteristique.Panel.Controls.Add(Me.Btn_Creer)
      Me.grpBoxCaracteristique.Panel.Controls.Add(Me.Btn_Valider)
      Me.grpBoxCaracteristique.Panel.Controls.Add(Me.Btn_OterValidation)
      Me.grpBoxCaracteristique.Size = New System.Drawing.Size(315, 127)
      Me.grpBoxCaracteristique.TabIndex = 2
      Me.grpBoxCaracteristique.Values.Description = "ID: {0}"
      Me.grpBoxCaracteristique.Values.Heading = "Caractéristiques du lot"
      '
      'txtLibelle
      '
      Me.txtLibelle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.txtLibelle.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBind_Lot, "Libelle", True))
      Me.txtLibelle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtLibelle.LabelText = "Libelle"
      Me.txtLibelle.Location = New System.Drawing.Point(6, 30)
      Me.txtLibelle.MaxLength = 32767
      Me.txtLibelle.Multiline = True
      Me.txtLibelle.Name = "txtLibelle"
      Me.txtLibelle.Size = New System.Drawing.Size(300, 20)
      Me.txtLibelle.TabIndex = 2
      Me.txtLibelle.TextBackColor = System.Drawing.Color.Empty
      '
      'CtlFactureMajLotPaiements
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.Controls.Add(Me.grpBoxCaracteristique)
      Me.Controls.Add(Me.grpBoxComposition)
      Me.Controls.Add(Me.Lbl_Titre)
      Me.Controls.Add(Me.Btn_Modifier)
      Me.Controls.Add(Me.Btn_Imprimer)
      Me.Controls.Add(Me.Btn_New)
      Me.Controls.Add(Me.Btn_Effacer)
      Me.Controls.Add(Me.Btn_Supprimer)
      Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Name = "CtlFactureMajLotPaiements"
      Me.Size = New System.Drawing.Size(606, 165)
      CType(Me.Txt_Commentaire, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.dBind_Lot, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.Txt_NbPaiements, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.Txt_SommeTotale, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.DtPick_DtValidation, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.DtPick_DtEmission, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.Txt_NumOrdre, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.grpBoxComposition.Panel, System.ComponentModel.ISupportInitialize).EndInit()
      Me.grpBoxComposition.Panel.ResumeLayout(False)
      CType(Me.grpBoxComposition, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.grpBoxCaracteristique.Panel, System.ComponentModel.ISupportInitialize).EndInit()
      Me.grpBoxCaracteristique.Panel.ResumeLayout(False)
      CType(Me.grpBoxCaracteristique, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.txtLibelle, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)
      Me.PerformLayout()

    End Sub

#End Region

    Private WithEvents Btn_New As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Effacer As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Supprimer As Krypton.Toolkit.KryptonButton
    Private WithEvents dBind_Lot As BindingSource
    Private WithEvents DtPick_DtEmission As LabeledDateSelector
    Private WithEvents Txt_NumOrdre As LabeledTextBox
    Private WithEvents DtPick_DtValidation As LabeledDateSelector
    Private WithEvents Btn_OterValidation As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Valider As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Creer As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Imprimer As Krypton.Toolkit.KryptonButton
    Private WithEvents Txt_NbPaiements As LabeledTextBox
    Private WithEvents Txt_SommeTotale As LabeledTextBox
    Private WithEvents Txt_Commentaire As LabeledTextBox
    Private WithEvents Btn_Modifier As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_CompositionLot As Krypton.Toolkit.KryptonButton
    Private WithEvents Lbl_Titre As Krypton.Toolkit.KryptonLabel
    Private WithEvents grpBoxComposition As GroupBoxPanel
    Private WithEvents grpBoxCaracteristique As GroupBoxPanel
    Private WithEvents txtLibelle As LabeledTextBox

  End Class

End Namespace
