' Holds the controls and data objects behind a form that edits one Commande and its BonCommande.
' It inherits BaseForm and implements IMajCommandeForm. Every field is declared WithEvents, so
' methods with Handles clauses can subscribe to their events. The order and the bon are kept in
' their own fields beside the controls, so handlers can react to events from those data objects as
' well as from the controls.
Option Explicit On
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Objets.Commande
Imports Lordaren.Facturation.Objets.ModeleCommande
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.CompteTiers
Imports Lordaren.Winforms.KryptonToolkit.Controls

Namespace Forms.Commandes
Partial Public NotInheritable Class MajCommande
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm
    Implements IMajCommandeForm

    ''' <summary>
    ''' A WithEvents BindingSource can raise events such as CurrentChanged or ListChanged to Handles
    ''' methods while it sits between bound controls and the data they show.
    ''' </summary>
    Private WithEvents dBindCommande As BindingSource
    ''' <summary>
    ''' Split container that divides the form into two panels, which the header groups and buttons
    ''' below are laid out in.
    ''' </summary>
    Private WithEvents spl_Main As Krypton.Toolkit.KryptonSplitContainer
    Private WithEvents hgr_ParamGeneraux As Krypton.Toolkit.KryptonHeaderGroup
    Private WithEvents Txt_Commentaire As Krypton.Toolkit.KryptonTextBox
    Private WithEvents hgr_Tiers As Krypton.Toolkit.KryptonHeaderGroup
    Private WithEvents Lbl_CoordCheptelSelect As Krypton.Toolkit.KryptonWrapLabel
    Private WithEvents SelectTiers As Lordaren.Winforms.KryptonToolkit.Controls.TiersSelector
    Private WithEvents hgr_TypeCommande As Krypton.Toolkit.KryptonHeaderGroup
    Private WithEvents Btn_ImprimerRecu As Krypton.Toolkit.KryptonButton
    Private WithEvents hgr_CommandeFabricant As Krypton.Toolkit.KryptonHeaderGroup
    Private WithEvents Btn_ImprimerCdeFabricant As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Fermer As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_ValiderNew As Krypton.Toolkit.KryptonButton
    Private WithEvents Btn_Valider As Krypton.Toolkit.KryptonButton
    Private WithEvents pan_Total As Krypton.Toolkit.KryptonPanel
    ''' <summary>
    ''' Table layout inside pan_Total that arranges the six KryptonLabel fields in rows and columns,
    ''' so adding or removing a label means changing its cell positions.
    ''' </summary>
    Private WithEvents Tbl_Total As TableLayoutPanel
    Private WithEvents Label5 As Krypton.Toolkit.KryptonLabel
    Private WithEvents Label6 As Krypton.Toolkit.KryptonLabel
    Private WithEvents Label2 As Krypton.Toolkit.KryptonLabel
    Private WithEvents Label3 As Krypton.Toolkit.KryptonLabel
    Private WithEvents Label4 As Krypton.Toolkit.KryptonLabel
    Private WithEvents Label1 As Krypton.Toolkit.KryptonLabel
    Private WithEvents Btn_PrintAnomalieCheque As Krypton.Toolkit.KryptonButton
    ''' <summary>
    ''' Plain WinForms Label, not a Krypton one, so Krypton palette styling does not apply to it.
    ''' </summary>
    Private WithEvents Lbl_AvertNonModifiable As Label
    Private WithEvents Lbl_PasDeBC As Label
    Private WithEvents hgr_Articles As Krypton.Toolkit.KryptonHeaderGroup
    ''' <summary>
    ''' A ButtonSpecHeaderGroup is a button drawn in a KryptonHeaderGroup's header rather than a
    ''' standalone control, so it raises Click through the header group's button specs.
    ''' </summary>
    Private WithEvents btn_Reinitialiser As Krypton.Toolkit.ButtonSpecHeaderGroup
    Private WithEvents ctlOrganisme As Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector
    Private WithEvents ctlAnnee As GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector
    Private WithEvents ctlPeriode As Lordaren.Facturation.Winforms.KryptonToolkit.Controls.PeriodeSelector
    Private WithEvents lbl_InfoRemise As Krypton.Toolkit.KryptonLabel
    Private WithEvents txtSecteurCL As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents txtNumLotCommande As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents txtNumCommande As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents cmbTypeFacture As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Private WithEvents cmbFabricant As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Private WithEvents cmbTypePaiement As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Private WithEvents txtDetailPaiement As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents lblDateRecu As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents lblDtLettreAnomalie As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents lblDateBonFabricant As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents lblDateValeur As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents LblDateRealisationPrestation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents ctlDetenteur As Lordaren.Winforms.KryptonToolkit.Controls.TiersDetenteurSelector
    Private WithEvents hgr_Commentaire As Krypton.Toolkit.KryptonHeaderGroup
    Private WithEvents btnVoirFacture As Krypton.Toolkit.KryptonButton
    Private WithEvents hgr_Annulation As Krypton.Toolkit.KryptonHeaderGroup
    Private WithEvents txtMotifAnnulation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents txtUserAnnulation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Private WithEvents txtDtAnnulation As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDateSelector
    Private WithEvents Ck_Annule As Krypton.Toolkit.KryptonCheckBox
    ''' <summary>
    ''' Text box that takes decimal input rather than free text.
    ''' </summary>
    Private WithEvents txtNumRemiseExceptionnelle As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDecimalTextBox

#Region "Attributes"

    ''' <summary>
    ''' Assigning a new object to a WithEvents field detaches any Handles methods from the previous
    ''' object and attaches them to the new one, so replacing _Commande moves its event handlers
    ''' without extra code; setting it to Nothing only detaches them.
    ''' </summary>
    Private WithEvents _Commande As Lordaren.Facturation.Objets.Commande
    ''' <summary>
    ''' The same rule applies here: each assignment to _Bon moves its Handles subscriptions to the
    ''' new BonCommande instance.
    ''' </summary>
    Private WithEvents _Bon As Lordaren.Facturation.Objets.ModeleCommande.BonCommande

#End Region

End Class
End Namespace
