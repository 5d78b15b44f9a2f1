' Designer half of a settings form built on a Krypton base form: it declares the grid columns and
' private state fields, and its Dispose releases the designer's component container before handing
' off to the base form.
Imports Lordaren.Facturation.Objets
Imports GallaTor.Objets.Core

Namespace Forms.Parametres

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    <System.CodeDom.Compiler.GeneratedCode("WinformsDesigner", "1.0.0.0")>
    Partial Public NotInheritable Class ParamTarif
        Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

        'Form remplace la méthode Dispose pour nettoyer la liste des composants.
        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ' Components are released only on an explicit Dispose call, and only if the designer
            ' created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            ' Base cleanup runs in every case, including when disposing is false.
            MyBase.Dispose(disposing)
        End Sub

        'Requise par le Concepteur Windows Form
        Private components As System.ComponentModel.IContainer

        ''' <summary>
        ''' WithEvents lets handlers attach to these columns by name.
        ''' </summary>
        Friend WithEvents colIDReference As DataGridViewTextBoxColumn
        Friend WithEvents colLibReference As DataGridViewTextBoxColumn
        Friend WithEvents colEstCVO As Krypton.Toolkit.KryptonDataGridViewTextBoxColumn
        Friend WithEvents colCodeExterne As DataGridViewTextBoxColumn
        Friend WithEvents colEstArticleCotisation As DataGridViewCheckBoxColumn
        Friend WithEvents colOffreServiceIntitule As DataGridViewTextBoxColumn
        Friend WithEvents colReferenceFournisseur As DataGridViewTextBoxColumn

#Region "Properties"

        ''' <summary>
        ''' Tariff, reference and category collections sit at form level so every member of the form
        ''' shares them.
        ''' </summary>
        Private _Tarifs As TarifArticleCollection
        Private _References As ReferenceArticleCollection
        Private _Categories As CategorieArticleCollection

        Private _LastModifiedTarif As TarifArticle

        Private _FormLoaded As Boolean

        ''' <summary>
        ''' Each drawing category or reference is paired with its own Active and IsUsed flags.
        ''' </summary>
        Private _CurrentDrawingCategorie As CategorieArticle
        Private _CurrentDrawingCategorieActive As Boolean
        Private _CurrentDrawingCategorieIsUsed As Boolean
        Private _CurrentDrawingReference As ReferenceArticle
        Private _CurrentDrawingReferenceActive As Boolean
        Private _CurrentDrawingReferenceIsUsed As Boolean

#End Region 'Properties

    End Class

End Namespace
