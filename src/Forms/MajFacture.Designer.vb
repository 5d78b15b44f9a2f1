Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.UIWorkers

Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class MajFacture
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm
    Implements CompteTiers.IMajFactureForm

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Col_DtPaiement As DataGridViewTextBoxColumn
    Friend WithEvents Col_MontantPaye As DataGridViewTextBoxColumn
    Friend WithEvents Col_DtValidation As DataGridViewTextBoxColumn
    Friend WithEvents Col_LibTypeValidation As DataGridViewTextBoxColumn
    Friend WithEvents Col_LibBordereau As DataGridViewTextBoxColumn
    Friend WithEvents Col_LibTypePaiement As DataGridViewTextBoxColumn
    Friend WithEvents Col_Detail As DataGridViewTextBoxColumn

#Region "Propriétés"

    Private WithEvents _Facture As Facture

    Private ReadOnly _UIWorker As IEditionFactureUIWorker
#End Region

#Region "Events"

    Public Event FactureUpdated As EventHandler(Of FactureUpdatedEventArgs) Implements CompteTiers.IMajFactureForm.FactureUpdated
#End Region

#Region "Attributs Privés"

    Private _Publipostage As GallaTor.Objets.Editions.IBasePublipostage
#End Region

End Class
End Namespace
