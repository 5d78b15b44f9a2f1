' Provides a window where the user picks an organisation, a year and a service category, then
' opens the active-orders dialog for that year and category. The category list is rebuilt when the
' form finishes loading and whenever the organisation or the year changes. Only categories with at
' least one service valid on the first day of the chosen year are kept. The dictionary class at
' the end maps years to a category and is the parameter passed to the dialog's Init.
Imports GallaTor.Objets.References
Imports GallaTor.UI.Specialized
Imports Lordaren.Facturation.Objets

Namespace Forms.Commandes
Public NotInheritable Class CdeCoursGeneric
    Inherits Global.GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    ''' <summary>
    ''' Le constructeur.
    ''' </summary>
    ''' <param name="services">Le provider de services à injecter dans cet objet.</param>
    Public Sub New(services As IServiceProvider)
        MyBase.New(services)
        InitializeComponent()
    End Sub

#Region "Gestion du chargement du formulaire"
    Private Sub LotCommandes_FormLoaded(sender As Object, e As EventArgs) Handles Me.FormLoaded
        LoadCategories()
    End Sub


    Private Sub For_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ctlAnnee.FillAnnees(2000)
    End Sub

#End Region


#Region "Gestion des évènements de la fenêtre"

    Private Sub btnFermer_Click(sender As Object, e As EventArgs) Handles btnFermer.Click
        Me.Close()
    End Sub

    Private Sub btnVisualiser_Click(sender As Object, e As EventArgs) Handles btnVisualiser.Click
        ' Nothing happens until both a category and a year are selected.
        If cmbCategorie.SelectedModel Is Nothing Or ctlAnnee.Annee Is Nothing Then Return

        Cursor = Cursors.WaitCursor

        ' A single-entry dictionary is built from the selected year, converted with ToOldAnnee,
        ' and the selected category. The category can be cast back because LoadCategories attaches
        ' the CategoriePrestation object to each combo item.
        Dim dic As CommandeActivesInitDictionary = New CommandeActivesInitDictionary From {
            {ctlAnnee.Annee.ToOldAnnee(), CType(cmbCategorie.SelectedModel, CategoriePrestation)}
        }

        ' The Using block disposes the dialog once the modal ShowDialog call returns.
        Using frm As CommandesActives = New CommandesActives(Me.Services)
            frm.Init(dic)
            frm.ShowDialog(Global.GallaTor.Winforms.Core.InitialFormPosition.CenterParent)
        End Using

        Cursor = Cursors.Default

    End Sub

#End Region

#Region "Gestion des catégories"
    Private Sub LoadCategories()
        ' Without an organisation or a year there is nothing to filter on, so the combo is emptied
        ' rather than left showing categories from an earlier selection.
        If ctlOrganisme.Organisme Is Nothing Or ctlAnnee.Annee Is Nothing Then
            cmbCategorie.Clear()
            Return
        End If

        Dim annee As Global.GallaTor.Objets.References.Annee = ctlAnnee.Annee.ToOldAnnee()

        Dim categories As CategoriePrestationCollection = CategoriePrestationCollection.Load(ctlOrganisme.Organisme, False)
        Dim categoriesActives As CategoriePrestationCollection = CategoriePrestationCollection.NewInstance()

        ' Permet de ne lister que les catégories avec des prestations actives
        For Each categorie As CategoriePrestation In categories
            Dim prestations As PrestationCollection = PrestationCollection.Load(categorie)
            Dim prestationsActives As Integer = 0
            For Each prestation As Prestation In prestations
                ' A service counts as active when it starts on or before the year's first day and
                ' either has no end date (DateTime.MinValue) or ends strictly after that day. A
                ' service ending exactly on the first day is not counted.
                If prestation.DateDebutValidite <= annee.PremierJour Then
                    If prestation.DateFinValidite = DateTime.MinValue Then
                        prestationsActives += 1
                    ElseIf prestation.DateFinValidite > annee.PremierJour Then
                        prestationsActives += 1
                    End If
                End If
            Next

            If prestationsActives > 0 Then
                categoriesActives.Add(categorie)
            End If
        Next

        ' Chargement des catégories
        Dim listCategories As StringComboItemCollection = New StringComboItemCollection()
        For Each c As CategoriePrestation In categoriesActives
            ' Each item carries the id, the label shown and the category object itself, which
            ' SelectedModel returns later.
            listCategories.Add(c.IdCategorie, c.LibelleCategorie, c)
        Next

        cmbCategorie.Initialize(listCategories)
    End Sub

    Private Sub CtlOrganisme_OrganismeChanged(sender As Object, e As EventArgs) Handles ctlOrganisme.OrganismeChanged
        LoadCategories()
    End Sub

    Private Sub ctlAnnee_AnneeChanged(sender As Object, e As EventArgs) Handles ctlAnnee.AnneeChanged
        LoadCategories()
    End Sub
#End Region

End Class

''' <summary>
''' Dictionnaire summarisant le paramètre d'entrée de la fenêtre <see cref="CdeCoursGeneric"/>
''' </summary>
<Serializable()>
Public NotInheritable Class CommandeActivesInitDictionary
    Inherits Dictionary(Of Global.GallaTor.Objets.References.Annee, CategoriePrestation)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Deserialization of this Serializable Dictionary subclass goes through this constructor.
    ''' </summary>
    Private Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

    Public Sub Fill(anDebut As Global.GallaTor.Objets.References.Annee, catPrest As CategoriePrestation)
        ' The end year defaults to Annee.CurrentAnnee, so a start year later than the current one
        ' throws.
        Me.Fill(anDebut, Global.GallaTor.Objets.References.Annee.CurrentAnnee, catPrest)
    End Sub

    Public Sub Fill(anDebut As Global.GallaTor.Objets.References.Annee, anFin As Global.GallaTor.Objets.References.Annee, catPrest As CategoriePrestation)
        ArgumentNullException.ThrowIfNull(anDebut, "anDebut")
        ArgumentNullException.ThrowIfNull(anFin, "anFin")
        ArgumentNullException.ThrowIfNull(catPrest, "catPrest")

        ' The same year for start and end is allowed and gives one entry.
        If anDebut > anFin Then Throw New InvalidOperationException("L'année de début de la fonction Fill() ne peut être supérieure à l'année de fin !")

        Dim an As Global.GallaTor.Objets.References.Annee = anDebut
        ' The loop adds each year from anDebut through anFin inclusive, so 2020 to 2022 adds three
        ' keys. Dictionary.Add throws if one of those years is already present.
        Do
            MyBase.Add(an, catPrest)
            an += 1
        Loop Until an > anFin
    End Sub
End Class
End Namespace
