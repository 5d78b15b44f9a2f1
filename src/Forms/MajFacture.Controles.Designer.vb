Option Explicit On
Option Infer Off
Option Strict On

Namespace Forms
    Partial Public NotInheritable Class MajFacture
        Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

#Region "Propriétés"
        Private WithEvents dBindFacture As BindingSource
        Private WithEvents dBindArticles As BindingSource
        Private WithEvents dBindEditions As BindingSource
        Private WithEvents dBindPaiements As BindingSource
#End Region

#Region "Controles de saisie"
#Region "Entete"
        Private WithEvents ToolTip1 As ToolTip
        Private WithEvents Txt_LotPaiement As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents Txt_Commande As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents DtPick_DtTitre As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
        Private WithEvents DtPick_DtAnnulation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
        Private WithEvents DtPick_DtMiseEnFact As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
        Private WithEvents DtPick_Creation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
        Private WithEvents DtPick_DtLimitePaiement As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
        Private WithEvents Txt_MotifAnnulation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents Txt_UserAnnulation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents Txt_NumTitre As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents Txt_ResteAPayerTTC As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents Txt_TotalPayeTTC As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents Txt_TotalHT As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents Txt_NumOrdre As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents Txt_NumDemFacturation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents Txt_UserCreation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents Ck_Annule As Krypton.Toolkit.KryptonCheckBox
        Private WithEvents Txt_SectCL As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents Btn_RechargerAdresse As Krypton.Toolkit.KryptonButton
        Private WithEvents Lbl_Tiers As Krypton.Toolkit.KryptonLabel
        Private WithEvents uTiers_NumTiers As Lordaren.Winforms.KryptonToolkit.Controls.TiersSelector
#End Region

#Region "Grille d'affichage des Articles de Facturation"
        Private WithEvents dGrid_Articles As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView

#End Region

        Private WithEvents Btn_PrintAnomalieCheque As Krypton.Toolkit.KryptonButton
#End Region
        Private WithEvents Btn_PrintRelance As Krypton.Toolkit.KryptonButton

#Region "Groupe Edition de Factures"
        Private WithEvents Btn_Supprimer As Krypton.Toolkit.KryptonButton
        Private WithEvents Btn_Reedition As Krypton.Toolkit.KryptonButton

        ''' <summary>
        ''' DataGrid d'affichage de l'historique des editions de facture
        ''' </summary>
        Private WithEvents dGrid_Editions As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
#End Region

#Region "Groupe Suivi Complet de Facture"

        Private WithEvents PicBox_Avertissement As PictureBox

        Private WithEvents Txt_Organisme As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents Txt_Prestation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents Txt_TypeFacture As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents Txt_Annee As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents Txt_OrigineCreation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox

        Private WithEvents Txt_TotalTVA As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents Txt_TotalTTC As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents Txt_NbArticles As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox

        Private WithEvents Txt_Observations As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
        Private WithEvents Pan_ArticlesNonModifiables As Panel

        Private WithEvents Lbl_AvertArticleNonModifiable As Krypton.Toolkit.KryptonLabel

        Private WithEvents KryptonHeaderGroup1 As Krypton.Toolkit.KryptonHeaderGroup

        Private WithEvents ListBox_Rubriques As Krypton.Toolkit.KryptonListBox

        Private WithEvents KryptonHeaderGroup2 As Krypton.Toolkit.KryptonHeaderGroup

#End Region

#Region "Entetes"
        Private WithEvents HeadGrp_Main As Krypton.Toolkit.KryptonHeaderGroup
#End Region

#Region "Boutons"
        Private WithEvents Btn_Annuler As Krypton.Toolkit.KryptonButton
        Private WithEvents Btn_Enregistrer As Krypton.Toolkit.KryptonButton
        Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
        Private WithEvents Lbl_Avertissement As Krypton.Toolkit.KryptonLabel
        Private WithEvents Pan_AvertModifInterdite As Krypton.Toolkit.KryptonPanel
        Private WithEvents KryptonLabel1 As Krypton.Toolkit.KryptonLabel
        Private WithEvents Pan_SuiviFacture As Krypton.Toolkit.KryptonPanel

#End Region
    End Class
End Namespace
