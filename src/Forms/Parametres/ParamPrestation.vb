' Lets the user maintain the service categories of the organisation chosen in ctlOrg_Organisme,
' and the services (Prestation) inside each ordinary category. Two grids show the lists through
' dBind_Categorie and dBind_Prestation. Selecting a category reloads its services from the
' database. Double-clicking a row or pressing New fills a separate edit binding
' (dBind_ModifCategorie / dBind_ModifPrestation) and sets a mode field. The Ajouter, Modifier and
' Supprimer buttons validate and save that object, update the local collection, then rebind. The
' mode field and whether the edit binding has a current object decide every enable state, through
' MajBoutons_Categorie and MajBoutons_Prestation.
Option Compare Binary
Option Explicit On
Option Infer Off
Option Strict On


Imports GallaTor.Extensions
Imports GallaTor.UI.Core
Imports Lordaren.Facturation.Objets

Namespace Forms.Parametres
Public NotInheritable Class ParamPrestation
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm
#Region "Propriétés d'approche"
    ''' <summary>
    ''' Services of the selected category. It is Nothing when no category is selected or the
    ''' category is special. Adding, modifying and deleting a service all write into this
    ''' collection, and the New service button depends on it being loaded.
    ''' </summary>
    Private _Prestations As PrestationCollection
    ''' <summary>
    ''' Categories of the current organisation and the source of dBind_Categorie. It stays Nothing
    ''' while no organisation is chosen.
    ''' </summary>
    Private _Categories As CategoriePrestationCollection
    ''' <summary>
    ''' Edit mode of the category panel. It is Aucun when the panel is empty, Ajoute after New and
    ''' Modifie after a double-click. It decides which of Ajouter, Modifier and Supprimer is enabled
    ''' and whether the ID box is editable. _Prestation_Mode plays the same role for the service
    ''' panel.
    ''' </summary>
    Private _Categorie_Mode As GallaTor.Objets.Core.ModeMajObjet
    Private _Prestation_Mode As GallaTor.Objets.Core.ModeMajObjet
#End Region

#Region "Constructeur"
    ''' <summary>
    ''' Both modes start at Aucun, so the first button refresh treats each edit panel as idle.
    ''' </summary>
    Public Sub New(ByVal services As System.IServiceProvider)
        ' On passe les paramètres à la classe de base.
        MyBase.New(services)
        ' Cet appel est requis par le concepteur Windows Form
        InitializeComponent()

        ' Initialisations des propriétés d'approche.
        _Categorie_Mode = GallaTor.Objets.Core.ModeMajObjet.Aucun
        _Prestation_Mode = GallaTor.Objets.Core.ModeMajObjet.Aucun
    End Sub
#End Region

#Region "Méthodes partagées de lancement"
    ''' <summary>
    ''' Categories load first, which also drives the loading of services through the grid's current
    ''' row. The combos must be filled before the service panel is shown. The two resets leave both
    ''' edit panels empty and in Aucun mode.
    ''' </summary>
    Private Sub For_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Chargement des données à partir de la BD distante
        LoadCategories()

        ' Chargement combo box
        LoadCombos()

        Reset_ModifCategorie()
        Reset_ModifPrest()
    End Sub
#End Region

#Region "Fermeture"
    ''' <summary>
    ''' Close button event
    ''' </summary>
    ''' <param name="sender">The control (button) originated the click event</param>
    ''' <param name="e">The EventArgs associated with the click event</param>
    ''' <remarks>No test available</remarks>
    Private Sub Btn_Fermer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Fermer.Click
        ' Ferme la fenêtre
        Close()
    End Sub
#End Region

#Region "Statistiques fenêtre"
    Protected Overrides Sub OnCompteElements(e As EventArgs)
        MyBase.OnCompteElements(e)

        ' Status bar text with the number of rows currently bound in each grid. It is refreshed
        ' after every load and every change of current row.
        StatusSetInfo(FormIcons.Information, "Nb catégories : {0}   -   Nb Prestations : {1}", dBind_Categorie.Count, dBind_Prestation.Count)
    End Sub
#End Region

#Region "Méthodes privées de chargement des données et controles"

    ''' <summary>
    ''' Called at load and whenever the organisation changes. Without an organisation the category
    ''' grid is bound to Nothing and shows no rows.
    ''' </summary>
    Private Sub LoadCategories()
        ' Charge la liste des catégories
        _Categories = If(ctlOrg_Organisme.Organisme Is Nothing, Nothing, CategoriePrestationCollection.Load(ctlOrg_Organisme.Organisme, True))
        ' Push it to the binding source
        dBind_Categorie.DataSource = _Categories
        CompteElements()
    End Sub

    ''' <summary>
    ''' Builds the two service combos the same way: the Empty entry, plus the values of a
    ''' dictionary, sorted by Ordre, so "no value" can be chosen. Where Empty appears in the list
    ''' depends on its own Ordre.
    ''' </summary>
    Private Sub LoadCombos()
        Dim notEmptyCollection As RefFacturationDiversCollection = RefFacturationDiversCollection.NewInstance
        notEmptyCollection.Add(RefFacturationDivers.Empty)
        notEmptyCollection.AddRange(DictionarySpecialized.TypeSpecialPrestationDictionary.NewInstance.Values)

        Dim comboDataSource As New GallaTor.UI.Specialized.RefDiversComboItemCollection
        For Each item As RefFacturationDivers In notEmptyCollection.OrderBy(Function(a) a.Ordre)
            comboDataSource.Add(item)
        Next

        cmbTypeSpecial.Initialize(comboDataSource)

        Dim notEmptyCollection_G As RefFacturationDiversCollection = RefFacturationDiversCollection.NewInstance
        notEmptyCollection_G.Add(RefFacturationDivers.Empty)
        notEmptyCollection_G.AddRange(DictionarySpecialized.GroupePrestationDictionary.NewInstance.Values)

        Dim comboDataSource_G As New GallaTor.UI.Specialized.RefDiversComboItemCollection
        For Each item As RefFacturationDivers In notEmptyCollection_G.OrderBy(Function(a) a.Ordre)
            comboDataSource_G.Add(item)
        Next

        cmbGroupe.Initialize(comboDataSource_G)
    End Sub

#End Region

#Region "Méthodes privées de gestion évènements Catégorie"

    ''' <summary>
    ''' Selects the whole text on entry, so typing replaces the current value instead of appending
    ''' to it.
    ''' </summary>
    Private Sub Txt_Enter(sender As Object, e As EventArgs) _
        Handles txtIdCategorie.Enter, txtLibCategorie.Enter, txtTauxRemise.Enter, txtLibelleForPrint.Enter, txtCode.Enter, txtLibelle.Enter

        DirectCast(sender, GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox).SelectAll()
    End Sub

    Private Sub ctlOrg_Organisme_OrganismeChanged(sender As Object, e As EventArgs) Handles ctlOrg_Organisme.OrganismeChanged
        LoadCategories()
    End Sub

    ''' <summary>
    ''' Any change of category discards an unsaved category edit and reloads the services from the
    ''' database. A special category (EstTypeSpecial) never gets a service list and blocks New.
    ''' Rebinding dBind_Prestation below also affects the service panel. MajBoutons_Prestation sets
    ''' Btn_NewPrest again from whether _Prestations is loaded.
    ''' </summary>
    Private Sub dBind_Categorie_CurrentChanged(sender As Object, e As EventArgs) Handles dBind_Categorie.CurrentChanged
        Reset_ModifCategorie()

        Dim canAddPrestation As Boolean
        If dBind_Categorie.Current Is Nothing Then
            ' Pas de catégorie sélectionnée, 
            ' les prestations ne sont pas chargées
            _Prestations = Nothing

            canAddPrestation = dBind_Categorie.Count > 0
        Else
            Dim categorie_current As CategoriePrestation = DirectCast(dBind_Categorie.Current, CategoriePrestation)
            If categorie_current.EstTypeSpecial Then
                _Prestations = Nothing
                canAddPrestation = False
            Else
                _Prestations = PrestationCollection.Load(categorie_current)
                canAddPrestation = dBind_Categorie.Count > 0
            End If
        End If

        Btn_NewPrest.Enabled = canAddPrestation

        dBind_Prestation.DataSource = _Prestations
        CompteElements()
    End Sub

    ''' <summary>
    ''' Moving to another service discards whatever was in the service edit panel.
    ''' </summary>
    Private Sub dBind_Prestation_CurrentChanged(sender As Object, e As EventArgs) Handles dBind_Prestation.CurrentChanged
        Reset_ModifPrest()

        CompteElements()
    End Sub

    ''' <summary>
    ''' Only errors raised while displaying cells are marked cancelled; errors in other contexts are
    ''' left untouched.
    ''' </summary>
    Private Sub dGrid_CategorieArticle_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dGrid_CategorieArticle.DataError
        If e.Context = DataGridViewDataErrorContexts.Display Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The panel edits a Copy, so typing does not change the grid row until the save succeeds.
    ''' Modifier then swaps the saved copy into the list. With no current row the panel is simply
    ''' reset.
    ''' </summary>
    Private Sub dGrid_CategorieArticle_DoubleClick(sender As Object, e As EventArgs) Handles dGrid_CategorieArticle.DoubleClick
        If dBind_Categorie.Current Is Nothing Then
            Reset_ModifCategorie()
        Else
            dBind_ModifCategorie.DataSource = DirectCast(dBind_Categorie.Current, CategoriePrestation).Copy
            _Categorie_Mode = GallaTor.Objets.Core.ModeMajObjet.Modifie
        End If

        MajBoutons_Categorie()
    End Sub

    ''' <summary>
    ''' Binding to the type gives an empty list with the CategoriePrestation schema. The text boxes
    ''' keep their bindings but Current becomes Nothing, which MajBoutons_Categorie reads as
    ''' "nothing in edit".
    ''' </summary>
    Private Sub Reset_ModifCategorie()
        dBind_ModifCategorie.DataSource = GetType(CategoriePrestation)
        _Categorie_Mode = GallaTor.Objets.Core.ModeMajObjet.Aucun

        MajBoutons_Categorie()
    End Sub

    ''' <summary>
    ''' With nothing in edit, only New is available. Otherwise the ID can be typed only outside
    ''' Modifie mode, so an existing key is never changed. Delete also requires that the category is
    ''' not in use (EstUtilise).
    ''' </summary>
    Private Sub MajBoutons_Categorie()
        If dBind_ModifCategorie.Current Is Nothing Then
            txtIdCategorie.TextEnabled = False
            txtLibCategorie.TextEnabled = False

            Btn_EffacerCategorie.Enabled = False
            Btn_AjouterCategorie.Enabled = False
            Btn_ModifierCategorie.Enabled = False
            Btn_SupprimerCategorie.Enabled = False
            Btn_NewCategorie.Enabled = True
        Else
            Dim categorie As CategoriePrestation = DirectCast(dBind_ModifCategorie.Current, CategoriePrestation)

            txtIdCategorie.TextEnabled = _Categorie_Mode <> GallaTor.Objets.Core.ModeMajObjet.Modifie
            txtLibCategorie.TextEnabled = True

            Btn_EffacerCategorie.Enabled = True
            Btn_AjouterCategorie.Enabled = _Categorie_Mode = GallaTor.Objets.Core.ModeMajObjet.Ajoute
            Btn_ModifierCategorie.Enabled = _Categorie_Mode = GallaTor.Objets.Core.ModeMajObjet.Modifie
            Btn_SupprimerCategorie.Enabled = _Categorie_Mode = GallaTor.Objets.Core.ModeMajObjet.Modifie And Not categorie.EstUtilise
            Btn_NewCategorie.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The new category is tied to the current organisation and is not in _Categories until Ajouter
    ''' saves it.
    ''' </summary>
    Private Sub Btn_NewCategorie_Click(sender As Object, e As EventArgs) Handles Btn_NewCategorie.Click
        ' Si aucun organisme défini, on ne fait rien
        If ctlOrg_Organisme.Organisme Is Nothing Then Return

        ' Prépare dans le mode ajout
        Dim categorie As New CategoriePrestation With {.Organisme = ctlOrg_Organisme.Organisme}
        dBind_ModifCategorie.DataSource = categorie
        _Categorie_Mode = GallaTor.Objets.Core.ModeMajObjet.Ajoute

        MajBoutons_Categorie()
    End Sub

    Private Sub Btn_EffacerCategorie_Click(sender As Object, e As EventArgs) Handles Btn_EffacerCategorie.Click
        Reset_ModifCategorie()
    End Sub

    ''' <summary>
    ''' A missing or invalid category resets the panel, which drops the values the user typed. After
    ''' a successful save, Reload fetches the system fields before the object joins the list. If the
    ''' save fails, the panel is still reset and nothing is added.
    ''' </summary>
    Private Sub Btn_AjouterCategorie_Click(sender As Object, e As EventArgs) Handles Btn_AjouterCategorie.Click
        Dim categorie As CategoriePrestation = DirectCast(dBind_ModifCategorie.Current, CategoriePrestation)
        If categorie Is Nothing OrElse Not categorie.Validate Then
            Reset_ModifCategorie()
            Return
        End If

        If categorie.SaveToDatabase Then
            ' Rafraichit l'objet pour mettre à jour ses champs systems
            categorie.Reload()
            _Categories.Add(categorie)
        End If

        dBind_Categorie.ResetBindings(False)
        Reset_ModifCategorie()
        dBind_Categorie.ResetBindings(False)
    End Sub

    Private Sub Btn_ModifierCategorie_Click(sender As Object, e As EventArgs) Handles Btn_ModifierCategorie.Click
        Dim categorie As CategoriePrestation = DirectCast(dBind_ModifCategorie.Current, CategoriePrestation)
        If categorie Is Nothing OrElse Not categorie.Validate Then
            Reset_ModifCategorie()
            Return
        End If

        If categorie.SaveToDatabase Then
            ' Met à jour l'objet pour modifier l'operid_modif...
            categorie.Reload()
            ' The edited object is a copy, so the list entry is found by ObjectId and replaced. If
            ' no entry matches, the list is left as it was.
            Dim index As Integer = _Categories.FindObjectIndexByGuid(categorie.ObjectId)
            If index <> -1 Then _Categories(index) = categorie
        End If

        dBind_Categorie.ResetBindings(False)
        Reset_ModifCategorie()
        dBind_Categorie.ResetBindings(False)
    End Sub

    ''' <summary>
    ''' Delete returning False ends the operation with a reset. Otherwise SaveToDatabase commits the
    ''' deletion. The local row is removed only if that save succeeds and the ObjectId was found
    ''' beforehand.
    ''' </summary>
    Private Sub Btn_SupprimerCategorie_Click(sender As Object, e As EventArgs) Handles Btn_SupprimerCategorie.Click
        Dim categorie As CategoriePrestation = DirectCast(dBind_ModifCategorie.Current, CategoriePrestation)
        If categorie Is Nothing OrElse Not categorie.Delete Then
            Reset_ModifCategorie()
            Return
        End If

        ' Récupère l'index de l'élément
        Dim index As Integer = _Categories.FindObjectIndexByGuid(categorie.ObjectId)

        ' Supprime en BD
        If categorie.SaveToDatabase AndAlso index <> -1 Then
            ' Retire de la collection locale
            _Categories.RemoveAt(index)
        End If

        dBind_Categorie.ResetBindings(False)
        Reset_ModifCategorie()
        dBind_Categorie.ResetBindings(False)
    End Sub

    ''' <summary>
    ''' Explains the reserved code used to create a special category meaning all categories.
    ''' </summary>
    Private Sub picInfoFicher_Click(sender As Object, e As EventArgs) Handles picInfoFicher.Click
        UserMessage.MessageInformation("Codification spéciale",
                                       "Pour créer une catégorie spéciale qui sous-entend <Toutes catégories>, utilisez le code réservé <[ALL]> et activez la case sur <Est spécial>.")
    End Sub

#End Region

#Region "Méthodes privées de gestion évènements Prestation"

    Private Sub dGrid_Prestation_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dGrid_Prestation.DataError
        If e.Context = DataGridViewDataErrorContexts.Display Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the category grid: edit a Copy in Modifie mode, or reset when there is no
    ''' current row.
    ''' </summary>
    Private Sub dGrid_Prestation_DoubleClick(sender As Object, e As EventArgs) Handles dGrid_Prestation.DoubleClick
        If dBind_Prestation.Current Is Nothing Then
            Reset_ModifPrest()
        Else
            dBind_ModifPrestation.DataSource = DirectCast(dBind_Prestation.Current, Prestation).Copy
            _Prestation_Mode = GallaTor.Objets.Core.ModeMajObjet.Modifie
        End If

        MajBoutons_Prestation()
    End Sub

    Private Sub Reset_ModifPrest()
        dBind_ModifPrestation.DataSource = GetType(Prestation)
        _Prestation_Mode = GallaTor.Objets.Core.ModeMajObjet.Aucun

        MajBoutons_Prestation()
    End Sub

    ''' <summary>
    ''' Empty panel: every input is locked and the date pickers are unchecked. In edit, the code is
    ''' typed only when adding. The discount rate and the special type are locked once the service
    ''' is in use, and Delete needs Modifie mode and an unused service.
    ''' </summary>
    Private Sub MajBoutons_Prestation()
        If dBind_ModifPrestation.Current Is Nothing Then
            txtCode.TextEnabled = False
            txtLibelle.TextEnabled = False
            txtLibelleForPrint.TextEnabled = False
            txtTauxRemise.TextEnabled = False

            DtPick_DtDebValidite.DateEnabled = False
            DtPick_DtDebValidite.Checked = False
            DtPick_DtFinValidite.DateEnabled = False
            DtPick_DtFinValidite.Checked = False

            cmbTypeSpecial.ListeEnabled = False
            cmbGroupe.ListeEnabled = False

            Btn_EffacerPrest.Enabled = False
            Btn_AjouterPrest.Enabled = False
            Btn_ModifierPrest.Enabled = False
            Btn_SupprimerPrest.Enabled = False
            ' With nothing in edit, New requires a loaded _Prestations. It is Nothing when no
            ' category is selected or the category is special.
            Btn_NewPrest.Enabled = _Prestations IsNot Nothing

            lblIdPrest.Text = "ID: N/A"
        Else
            Dim prest As Prestation = DirectCast(dBind_ModifPrestation.Current, Prestation)
            Dim prestation_estUtilise As Boolean = prest.EstUtilise

            txtCode.TextEnabled = _Prestation_Mode = GallaTor.Objets.Core.ModeMajObjet.Ajoute
            txtLibelle.TextEnabled = True
            txtLibelleForPrint.TextEnabled = True
            txtTauxRemise.TextEnabled = Not prestation_estUtilise

            DtPick_DtDebValidite.DateEnabled = True
            DtPick_DtFinValidite.DateEnabled = True

            cmbTypeSpecial.ListeEnabled = Not prestation_estUtilise
            cmbGroupe.ListeEnabled = True

            Btn_EffacerPrest.Enabled = True
            Btn_AjouterPrest.Enabled = _Prestation_Mode = GallaTor.Objets.Core.ModeMajObjet.Ajoute
            Btn_ModifierPrest.Enabled = _Prestation_Mode = GallaTor.Objets.Core.ModeMajObjet.Modifie
            Btn_SupprimerPrest.Enabled = _Prestation_Mode = GallaTor.Objets.Core.ModeMajObjet.Modifie And Not prestation_estUtilise
            Btn_NewPrest.Enabled = False

            ' Shows the identifier of the service in edit, including for a new, unsaved one.
            lblIdPrest.Text = "ID: {0}".ToFormatInvariant(prest.IdPrestation)
        End If
    End Sub

    ''' <summary>
    ''' A new service takes the organisation's IdOrganisme, the current category and a zero discount
    ''' rate. It is placed in the panel without being saved.
    ''' </summary>
    Private Sub Btn_NewPrest_Click(sender As Object, e As EventArgs) Handles Btn_NewPrest.Click
        ' Si aucun organisme défini, on ne fait rien
        If ctlOrg_Organisme.Organisme Is Nothing Then Return
        ' Si pas de catéogire définie non plus
        If dBind_Categorie.Current Is Nothing Then Return

        ' Prépare dans le mode ajout
        Dim prest As New Prestation With {.CodeOrganisme = ctlOrg_Organisme.Organisme.IdOrganisme,
                                          .Categorie = DirectCast(dBind_Categorie.Current, CategoriePrestation),
                                          .TauxRemisePrelAuto = 0}
        dBind_ModifPrestation.DataSource = prest
        _Prestation_Mode = GallaTor.Objets.Core.ModeMajObjet.Ajoute

        MajBoutons_Prestation()
    End Sub

    Private Sub Btn_EffacerPrest_Click(sender As Object, e As EventArgs) Handles Btn_EffacerPrest.Click
        Reset_ModifPrest()
    End Sub

    Private Sub Btn_AjouterPrest_Click(sender As Object, e As EventArgs) Handles Btn_AjouterPrest.Click
        Dim prest As Prestation = TryCast(dBind_ModifPrestation.Current, Prestation)
        If prest Is Nothing Then
            Reset_ModifPrest()
            Return
        End If

        ' Unlike the category buttons, a failed validation keeps the panel as it is so the user
        ' can correct the input. The reset and rebinding happen only after a valid service,
        ' whether or not the save succeeds.
        If prest.Validate Then
            If prest.SaveToDatabase Then
                ' Rafraichit l'objet pour mettre à jour ses champs systems
                prest.Reload()
                _Prestations.Add(prest)
            End If

            dBind_Prestation.ResetBindings(False)
            Reset_ModifPrest()
            dBind_Prestation.ResetBindings(False)
        End If
    End Sub

    Private Sub Btn_ModifierPrest_Click(sender As Object, e As EventArgs) Handles Btn_ModifierPrest.Click
        Dim prest As Prestation = TryCast(dBind_ModifPrestation.Current, Prestation)
        If prest Is Nothing Then
            Reset_ModifPrest()
            Return
        End If

        If prest.Validate Then
            If prest.SaveToDatabase Then
                ' Met à jour l'objet pour modifier l'operid_modif...
                prest.Reload()
                ' The service edited is a copy, so the list entry is matched by ObjectId and
                ' replaced with the reloaded object.
                Dim index As Integer = _Prestations.FindObjectIndexByGuid(prest.ObjectId)
                If index <> -1 Then _Prestations(index) = prest
            End If

            dBind_Prestation.ResetBindings(False)
            Reset_ModifPrest()
            dBind_Prestation.ResetBindings(False)
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as deleting a category. The object is marked by Delete and committed by
    ''' SaveToDatabase, and the row is removed only when both succeed and its index was found.
    ''' </summary>
    Private Sub Btn_SupprimerPrest_Click(sender As Object, e As EventArgs) Handles Btn_SupprimerPrest.Click
        Dim prest As Prestation = TryCast(dBind_ModifPrestation.Current, Prestation)
        If prest Is Nothing OrElse Not prest.Delete Then
            Reset_ModifPrest()
            Return
        End If

        ' Récupère l'index de l'élément
        Dim index As Integer = _Prestations.FindObjectIndexByGuid(prest.ObjectId)

        ' Supprime en BD
        If prest.SaveToDatabase AndAlso index <> -1 Then
            ' Retire de la collection locale
            _Prestations.RemoveAt(index)
        End If

        dBind_Prestation.ResetBindings(False)
        Reset_ModifPrest()
        dBind_Prestation.ResetBindings(False)
    End Sub

#End Region

#Region "Evènements relatif au calcul HT TVA TTC"

    Private Sub txtTauxRemise_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTauxRemise.KeyPress
        ' Turns a typed dot into a comma, so the rate is entered with a decimal comma.
        If e.KeyChar = CType(".", Char) Then e.KeyChar = CType(",", Char)
    End Sub

    ''' <summary>
    ''' Text containing "%" is not checked at all. Other text must parse as a Double, or validation
    ''' is cancelled and focus stays in the box. A value above 1 is read as a percentage: typing 15
    ''' gives d = 15, stored as 15 / 100 = 0.15 through ToNumberString(3). A value of 1 or less,
    ''' such as 0,2, is kept as typed. Any dot left in the text is finally replaced by a comma.
    ''' </summary>
    Private Sub txtTauxRemise_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtTauxRemise.Validating
        If Not txtTauxRemise.Text.Contains("%"c) Then
            Dim d As Double
            If Not Double.TryParse(txtTauxRemise.Text, d) Then
                e.Cancel = True
                Return
            End If

            If d > 1 Then
                txtTauxRemise.Text = (d / 100).ToNumberString(3)
            End If
            txtTauxRemise.Text = txtTauxRemise.Text.Replace("."c, ","c)
        End If

    End Sub

#End Region

End Class
End Namespace
