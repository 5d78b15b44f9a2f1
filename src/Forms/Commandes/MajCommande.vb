' Declares the state of the MajCommande form: its mode, the initial Annee, Commande, BonCommande
' and prestation data, two reset flags, fixed integer constants, and the CommandeUpdated event
' that IMajCommandeForm requires. Dispose releases the component container before passing control
' to BaseForm.
Imports System.ComponentModel
Imports GallaTor.Authentication
Imports GallaTor.Fabrique
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References
Imports GallaTor.ProgService
Imports GallaTor.Winforms.Core
Imports GallaTor.Winforms.Core.Dialogues
Imports GallaTor.Winforms.KryptonToolkit.Extensions
Imports GallaTor.Winforms.KryptonToolkit.Forms
Imports Lordaren.Core.Vente
Imports Lordaren.Facturation.Fabriques
Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Objets.ModeleCommande
Imports Lordaren.Facturation.Services
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.CompteTiers
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Services
Imports Lordaren.Winforms.KryptonToolkit
Imports Lordaren.Winforms.KryptonToolkit.Services
Imports Krypton.Toolkit

Namespace Forms.Commandes
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("WinformsDesigner", "1.0.0.0")> _
Partial Public NotInheritable Class MajCommande
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm
    Implements IMajCommandeForm

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Private _Mode As ModeMajObjet

    ''' <summary>
    ''' These reference fields are Nothing until something assigns them, so any reader must allow
    ''' for a missing value.
    ''' </summary>
    Private _InitAnnee As Annee
    Private _InitCommande As Commande
    Private _InitBon As BonCommande
    Private _Prestations As MajCommandeInitDictionary

    Private _IsProcessing_Reset As Boolean
    Private _ResetExecutedOnActivated As Boolean

    Private Const _L_TxtNb As Integer = 46
    Private Const _L_LblPU As Integer = 76
    Private Const _L_LblEgal As Integer = 14
    Private Const _L_LblTot As Integer = 85
    Private Const _L_LblDet As Integer = 80

    ''' <summary>
    ''' Because of the Implements clause, handlers attached through IMajCommandeForm receive this
    ''' same event.
    ''' </summary>
    Public Event CommandeUpdated As EventHandler(Of CommandeUpdatedEventArgs) Implements IMajCommandeForm.CommandeUpdated

    ''' <summary>Ancienne valeur de la date. </summary>
    Dim _OldDate As Date

    Private _DetenteurChangedRunning As Boolean

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit Dispose (disposing is True) and only if it
        ' was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so BaseForm still cleans up when there is no
        ' container.
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
