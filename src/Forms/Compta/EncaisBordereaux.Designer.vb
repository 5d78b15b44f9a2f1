Namespace Forms.Compta
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EncaisBordereaux
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    'Form overrides dispose to clean up the component list.
    ''' <summary>
    ''' This function is called to release resources
    ''' Warning : don't call this Sub in your code
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing Then

            If Not (Me.components Is Nothing) Then

                ' Dispose child objects here (not parent)
                Me.components.Dispose()

            End If

        End If

        ' We can release unmanaged resources here (if ANY
        ' are explicitly used)

        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EncaisBordereaux))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ctlAnnee = New GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector()
        Me.Btn_Fermer = New Krypton.Toolkit.KryptonButton()
        Me.dGrid_Bordereaux = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
        Me.colIconeEncaissementCompta = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridViewIconColumn()
        Me.colLibNumOrdre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLibTypeCotisation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPaiement_LibTypeValidation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPaiement_DtValidation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNombreTitresRenseignes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotalTTC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dBindBordereaux = New System.Windows.Forms.BindingSource(Me.components)
        Me.ctlComptabilite = New Lordaren.Facturation.Winforms.KryptonToolkit.Controls.ComptabiliteSelector()
        Me.KryptonGroup1 = New Krypton.Toolkit.KryptonGroup()
        Me.KryptonLabel1 = New Krypton.Toolkit.KryptonLabel()
        Me.KryptonGroup2 = New Krypton.Toolkit.KryptonGroup()
        Me.txtSommeTotale = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Me.txtNbBordereaux = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDecimalTextBox()
        Me.txtNbPaiements = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDecimalTextBox()
        Me.KryptonLabel2 = New Krypton.Toolkit.KryptonLabel()
        Me.KryptonGroup3 = New Krypton.Toolkit.KryptonGroup()
        Me.ucBordereau = New Lordaren.Facturation.Winforms.KryptonToolkit.Controls.CtlFactureMajBordereauEncaissement()
        CType(Me.ctlAnnee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dGrid_Bordereaux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBindBordereaux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctlComptabilite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup2.Panel.SuspendLayout()
        CType(Me.txtSommeTotale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNbBordereaux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNbPaiements, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup3.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup3.Panel.SuspendLayout()
        CType(Me.ucBordereau, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ctlAnnee
        '
        Me.ctlAnnee.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.SKIN
        Me.ctlAnnee.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlAnnee.Location = New System.Drawing.Point(340, 38)
        Me.ctlAnnee.Name = "ctlAnnee"
        Me.ctlAnnee.Size = New System.Drawing.Size(162, 19)
        Me.ctlAnnee.TabIndex = 2
        Me.ctlAnnee.Titre = "Exercice comptable"
        '
        'Btn_Fermer
        '
        Me.Btn_Fermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Fermer.Location = New System.Drawing.Point(655, 33)
        Me.Btn_Fermer.Name = "Btn_Fermer"
        Me.Btn_Fermer.Size = New System.Drawing.Size(70, 26)
        Me.Btn_Fermer.TabIndex = 3
        Me.Btn_Fermer.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.Btn_Fermer.Values.Image = CType(resources.GetObject("Btn_Fermer.Values.Image"), System.Drawing.Image)
        Me.Btn_Fermer.Values.Text = "Fermer"
        '
        'dGrid_Bordereaux
        '
        Me.dGrid_Bordereaux.AllowUserToAddRows = False
        Me.dGrid_Bordereaux.AllowUserToDeleteRows = False
        Me.dGrid_Bordereaux.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(198, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        Me.dGrid_Bordereaux.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dGrid_Bordereaux.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dGrid_Bordereaux.AutoGenerateColumns = False
        Me.dGrid_Bordereaux.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dGrid_Bordereaux.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dGrid_Bordereaux.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colIconeEncaissementCompta, Me.colLibNumOrdre, Me.colLibTypeCotisation, Me.colPaiement_LibTypeValidation, Me.colPaiement_DtValidation, Me.colNombreTitresRenseignes, Me.colTotalTTC})
        Me.dGrid_Bordereaux.DataSource = Me.dBindBordereaux
        Me.dGrid_Bordereaux.DisableContextMenu = False
        Me.dGrid_Bordereaux.DisableTopLeftMenu = False
        Me.dGrid_Bordereaux.Location = New System.Drawing.Point(3, 33)
        Me.dGrid_Bordereaux.MultiSelect = False
        Me.dGrid_Bordereaux.Name = "dGrid_Bordereaux"
        Me.dGrid_Bordereaux.ReadOnly = True
        Me.dGrid_Bordereaux.RowHeadersWidth = 20
        Me.dGrid_Bordereaux.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dGrid_Bordereaux.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGrid_Bordereaux.Size = New System.Drawing.Size(722, 141)
        Me.dGrid_Bordereaux.TabIndex = 0
        '
        'colIconeEncaissementCompta
        '
        Me.colIconeEncaissementCompta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colIconeEncaissementCompta.DataPropertyName = "IconeEncaissementCompta"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.NullValue = CType(resources.GetObject("DataGridViewCellStyle2.NullValue"), Object)
        Me.colIconeEncaissementCompta.DefaultCellStyle = DataGridViewCellStyle8
        Me.colIconeEncaissementCompta.HeaderText = "Traité"
        Me.colIconeEncaissementCompta.Name = "colIconeEncaissementCompta"
        Me.colIconeEncaissementCompta.ReadOnly = True
        Me.colIconeEncaissementCompta.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colIconeEncaissementCompta.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colIconeEncaissementCompta.Width = 80
        '
        'colLibNumOrdre
        '
        Me.colLibNumOrdre.DataPropertyName = "LibelleNumeroOrdre"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colLibNumOrdre.DefaultCellStyle = DataGridViewCellStyle3
        Me.colLibNumOrdre.FillWeight = 31.6133!
        Me.colLibNumOrdre.HeaderText = "N° ordre"
        Me.colLibNumOrdre.Name = "colLibNumOrdre"
        Me.colLibNumOrdre.ReadOnly = True
        Me.colLibNumOrdre.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colLibNumOrdre.ToolTipText = "N° d'ordre de la facture"
        '
        'colLibTypeCotisation
        '
        Me.colLibTypeCotisation.DataPropertyName = "LibelleTypeCotisation"
        Me.colLibTypeCotisation.FillWeight = 65.86104!
        Me.colLibTypeCotisation.HeaderText = "Type cotisation"
        Me.colLibTypeCotisation.Name = "colLibTypeCotisation"
        Me.colLibTypeCotisation.ReadOnly = True
        Me.colLibTypeCotisation.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'colPaiement_LibTypeValidation
        '
        Me.colPaiement_LibTypeValidation.DataPropertyName = "LibelleTypeBordereau"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colPaiement_LibTypeValidation.DefaultCellStyle = DataGridViewCellStyle4
        Me.colPaiement_LibTypeValidation.FillWeight = 63.2266!
        Me.colPaiement_LibTypeValidation.HeaderText = "Mode de paiement"
        Me.colPaiement_LibTypeValidation.Name = "colPaiement_LibTypeValidation"
        Me.colPaiement_LibTypeValidation.ReadOnly = True
        Me.colPaiement_LibTypeValidation.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'colPaiement_DtValidation
        '
        Me.colPaiement_DtValidation.DataPropertyName = "DateValidation"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.NullValue = Nothing
        Me.colPaiement_DtValidation.DefaultCellStyle = DataGridViewCellStyle9
        Me.colPaiement_DtValidation.FillWeight = 44.78551!
        Me.colPaiement_DtValidation.HeaderText = "Dt. validat."
        Me.colPaiement_DtValidation.Name = "colPaiement_DtValidation"
        Me.colPaiement_DtValidation.ReadOnly = True
        Me.colPaiement_DtValidation.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'colNombreTitresRenseignes
        '
        Me.colNombreTitresRenseignes.DataPropertyName = "NombreTitresRenseignes"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colNombreTitresRenseignes.DefaultCellStyle = DataGridViewCellStyle10
        Me.colNombreTitresRenseignes.FillWeight = 36.88219!
        Me.colNombreTitresRenseignes.HeaderText = "Nb. Titres"
        Me.colNombreTitresRenseignes.Name = "colNombreTitresRenseignes"
        Me.colNombreTitresRenseignes.ReadOnly = True
        '
        'colTotalTTC
        '
        Me.colTotalTTC.DataPropertyName = "MontantTotal"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "C2"
        Me.colTotalTTC.DefaultCellStyle = DataGridViewCellStyle7
        Me.colTotalTTC.FillWeight = 42.15107!
        Me.colTotalTTC.HeaderText = "Total TTC"
        Me.colTotalTTC.Name = "colTotalTTC"
        Me.colTotalTTC.ReadOnly = True
        Me.colTotalTTC.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'dBindBordereaux
        '
        Me.dBindBordereaux.DataSource = GetType(Lordaren.Facturation.Objets.Bordereau)
        '
        'ctlComptabilite
        '
        Me.ctlComptabilite.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.SKIN
        Me.ctlComptabilite.Comptabilite = Nothing
        Me.ctlComptabilite.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlComptabilite.LoadMode = Lordaren.Facturation.Winforms.KryptonToolkit.Controls.ComptabiliteSelectorLoadMode.UtiliserContexteSecuriteAvecMuse
        Me.ctlComptabilite.Location = New System.Drawing.Point(5, 38)
        Me.ctlComptabilite.Name = "ctlComptabilite"
        Me.ctlComptabilite.Size = New System.Drawing.Size(329, 19)
        Me.ctlComptabilite.TabIndex = 1
        '
        'KryptonGroup1
        '
        Me.KryptonGroup1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonGroup1.Location = New System.Drawing.Point(4, 6)
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.ctlComptabilite)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel1)
        Me.KryptonGroup1.Panel.Controls.Add(Me.ctlAnnee)
        Me.KryptonGroup1.Panel.Controls.Add(Me.Btn_Fermer)
        Me.KryptonGroup1.Size = New System.Drawing.Size(737, 70)
        Me.KryptonGroup1.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonGroup1.StateCommon.Border.Rounding = 7.0!
        Me.KryptonGroup1.TabIndex = 5
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.LabelStyle = Krypton.Toolkit.LabelStyle.BoldPanel
        Me.KryptonLabel1.Location = New System.Drawing.Point(3, 3)
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.Size = New System.Drawing.Size(187, 24)
        Me.KryptonLabel1.TabIndex = 0
        Me.KryptonLabel1.Values.Text = "Paramètres généraux"
        '
        'KryptonGroup2
        '
        Me.KryptonGroup2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonGroup2.Location = New System.Drawing.Point(4, 82)
        Me.KryptonGroup2.Name = "KryptonGroup2"
        '
        'KryptonGroup2.Panel
        '
        Me.KryptonGroup2.Panel.Controls.Add(Me.txtSommeTotale)
        Me.KryptonGroup2.Panel.Controls.Add(Me.txtNbBordereaux)
        Me.KryptonGroup2.Panel.Controls.Add(Me.txtNbPaiements)
        Me.KryptonGroup2.Panel.Controls.Add(Me.KryptonLabel2)
        Me.KryptonGroup2.Panel.Controls.Add(Me.dGrid_Bordereaux)
        Me.KryptonGroup2.Size = New System.Drawing.Size(737, 209)
        Me.KryptonGroup2.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonGroup2.StateCommon.Border.Rounding = 7.0!
        Me.KryptonGroup2.TabIndex = 6
        '
        'txtSommeTotale
        '
        Me.txtSommeTotale.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSommeTotale.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.SKIN
        Me.txtSommeTotale.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSommeTotale.LabelText = "Somme totale"
        Me.txtSommeTotale.Location = New System.Drawing.Point(365, 178)
        Me.txtSommeTotale.MaxLength = 32767
        Me.txtSommeTotale.Name = "txtSommeTotale"
        Me.txtSommeTotale.Size = New System.Drawing.Size(168, 19)
        Me.txtSommeTotale.TabIndex = 17
        Me.txtSommeTotale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSommeTotale.TextBackColor = System.Drawing.Color.Empty
        Me.txtSommeTotale.TextEnabled = False
        '
        'txtNbBordereaux
        '
        Me.txtNbBordereaux.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNbBordereaux.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.SKIN
        Me.txtNbBordereaux.ContentBackColor = System.Drawing.Color.Empty
        Me.txtNbBordereaux.ErrorContentBackColor = System.Drawing.Color.LightSalmon
        Me.txtNbBordereaux.ErrorTextColor = System.Drawing.Color.Red
        Me.txtNbBordereaux.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNbBordereaux.LabelText = "Nb de bordereaux"
        Me.txtNbBordereaux.Location = New System.Drawing.Point(209, 178)
        Me.txtNbBordereaux.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNbBordereaux.MaximumValue = New Decimal(New Integer() {-1, -1, -1, 0})
        Me.txtNbBordereaux.MinimumValue = New Decimal(New Integer() {-1, -1, -1, -2147483648})
        Me.txtNbBordereaux.Name = "txtNbBordereaux"
        Me.txtNbBordereaux.Size = New System.Drawing.Size(150, 20)
        Me.txtNbBordereaux.TabIndex = 13
        Me.txtNbBordereaux.TextColor = System.Drawing.Color.Empty
        Me.txtNbBordereaux.TextEnabled = False
        Me.txtNbBordereaux.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'txtNbPaiements
        '
        Me.txtNbPaiements.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNbPaiements.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.SKIN
        Me.txtNbPaiements.ContentBackColor = System.Drawing.Color.Empty
        Me.txtNbPaiements.ErrorContentBackColor = System.Drawing.Color.LightSalmon
        Me.txtNbPaiements.ErrorTextColor = System.Drawing.Color.Red
        Me.txtNbPaiements.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNbPaiements.LabelText = "Nb total de paiements"
        Me.txtNbPaiements.Location = New System.Drawing.Point(539, 178)
        Me.txtNbPaiements.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNbPaiements.MaximumValue = New Decimal(New Integer() {-1, -1, -1, 0})
        Me.txtNbPaiements.MinimumValue = New Decimal(New Integer() {-1, -1, -1, -2147483648})
        Me.txtNbPaiements.Name = "txtNbPaiements"
        Me.txtNbPaiements.Size = New System.Drawing.Size(183, 20)
        Me.txtNbPaiements.TabIndex = 14
        Me.txtNbPaiements.TextColor = System.Drawing.Color.Empty
        Me.txtNbPaiements.TextEnabled = False
        Me.txtNbPaiements.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'KryptonLabel2
        '
        Me.KryptonLabel2.LabelStyle = Krypton.Toolkit.LabelStyle.BoldPanel
        Me.KryptonLabel2.Location = New System.Drawing.Point(3, 3)
        Me.KryptonLabel2.Name = "KryptonLabel2"
        Me.KryptonLabel2.Size = New System.Drawing.Size(182, 24)
        Me.KryptonLabel2.TabIndex = 0
        Me.KryptonLabel2.Values.Text = "Liste des bordereaux"
        '
        'KryptonGroup3
        '
        Me.KryptonGroup3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonGroup3.Location = New System.Drawing.Point(4, 297)
        Me.KryptonGroup3.Name = "KryptonGroup3"
        '
        'KryptonGroup3.Panel
        '
        Me.KryptonGroup3.Panel.Controls.Add(Me.ucBordereau)
        Me.KryptonGroup3.Size = New System.Drawing.Size(737, 215)
        Me.KryptonGroup3.StateCommon.Border.DrawBorders = CType((((Krypton.Toolkit.PaletteDrawBorders.Top Or Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or Krypton.Toolkit.PaletteDrawBorders.Right), Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonGroup3.StateCommon.Border.Rounding = 7.0!
        Me.KryptonGroup3.TabIndex = 7
        '
        'ucBordereau
        '
        Me.ucBordereau.BackStyleType = GallaTor.Winforms.KryptonToolkit.Controls.BackStyleType.SKIN
        Me.ucBordereau.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucBordereau.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucBordereau.Location = New System.Drawing.Point(0, 0)
        Me.ucBordereau.MinimumSize = New System.Drawing.Size(609, 172)
        Me.ucBordereau.Name = "ucBordereau"
        Me.ucBordereau.Size = New System.Drawing.Size(731, 209)
        Me.ucBordereau.TabIndex = 0
        '
        'EncaisBordereaux
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(741, 537)
        Me.Controls.Add(Me.KryptonGroup3)
        Me.Controls.Add(Me.KryptonGroup2)
        Me.Controls.Add(Me.KryptonGroup1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(630, 571)
        Me.Name = "EncaisBordereaux"
        Me.ShowStatusStrip = True
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Facturation - Génération des encaissements pour les bordereaux"
        Me.Controls.SetChildIndex(Me.KryptonGroup1, 0)
        Me.Controls.SetChildIndex(Me.KryptonGroup2, 0)
        Me.Controls.SetChildIndex(Me.KryptonGroup3, 0)
        CType(Me.ctlAnnee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dGrid_Bordereaux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBindBordereaux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlComptabilite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        Me.KryptonGroup1.Panel.PerformLayout()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup2.Panel.ResumeLayout(False)
        Me.KryptonGroup2.Panel.PerformLayout()
        CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSommeTotale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNbBordereaux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNbPaiements, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonGroup3.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup3.Panel.ResumeLayout(False)
        CType(Me.KryptonGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ucBordereau, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
    Private WithEvents dGrid_Bordereaux As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Private WithEvents Col_DtEmission As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents ctlAnnee As GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector
    Private WithEvents KryptonGroup1 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel1 As Krypton.Toolkit.KryptonLabel
    Private WithEvents KryptonGroup2 As Krypton.Toolkit.KryptonGroup
    Private WithEvents KryptonLabel2 As Krypton.Toolkit.KryptonLabel
    Private WithEvents KryptonGroup3 As Krypton.Toolkit.KryptonGroup
    Private WithEvents dBindBordereaux As System.Windows.Forms.BindingSource
    Private WithEvents txtNbBordereaux As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDecimalTextBox
    Private WithEvents txtNbPaiements As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDecimalTextBox
    Private WithEvents txtSommeTotale As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents ctlComptabilite As Lordaren.Facturation.Winforms.KryptonToolkit.Controls.ComptabiliteSelector
    Private WithEvents ucBordereau As Lordaren.Facturation.Winforms.KryptonToolkit.Controls.CtlFactureMajBordereauEncaissement
    Private WithEvents colIconeEncaissementCompta As GallaTor.Winforms.KryptonToolkit.Controls.DataGridViewIconColumn
    Private WithEvents colLibNumOrdre As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents colLibTypeCotisation As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents colPaiement_LibTypeValidation As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents colPaiement_DtValidation As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents colNombreTitresRenseignes As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents colTotalTTC As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
