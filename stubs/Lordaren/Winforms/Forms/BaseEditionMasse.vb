' Stand-in for the maker's Lordaren.Winforms.KryptonToolkit.Forms.Editions.BaseEditionMasse: the base of
' the bulk-edition screens — the search criteria (organisme, year, département, herd categories,
' maximum count), the document models, the rows found and their printing — over the domain's
' IEditionMasseUIWorker. The screen that inherits it searches (OnRechercherClick) and filters the models;
' its own criteria go in GrpboxSelection, under the common ones.
Imports System.ComponentModel
Imports GallaTor.Objets.Editions
Imports GallaTor.UI.Core
Imports GallaTor.UI.Specialized
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports Krypton.Toolkit
Imports Lordaren.Core.UI
Imports Lordaren.InterServices.Objets
Imports Lordaren.Winforms.KryptonToolkit.Controls

Namespace Lordaren.Winforms.KryptonToolkit.Forms.Editions

    Public Class BaseEditionMasse
        Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

        Private ReadOnly _Criteres As New KryptonGroup With {.Dock = DockStyle.Top, .Height = 108}
        ''' <summary>The screen's own criteria (empty here).</summary>
        Protected Friend ReadOnly GrpboxSelection As New KryptonGroup With {.Dock = DockStyle.Top, .Height = 80}
        Protected Friend ReadOnly GrpboxListe As New KryptonGroup With {.Dock = DockStyle.Fill}

        Private WithEvents _Organisme As New OrganismeSelector With {.Location = New Point(8, 8), .Width = 300}
        Private WithEvents _Annee As New AnneeSelector With {.Location = New Point(320, 8), .Width = 150, .Titre = "Année"}
        Private ReadOnly _Departement As New DepartementSelector With {.Location = New Point(480, 8), .Width = 250, .ListeEnabled = False}
        Private ReadOnly _Hcp As New CheckBox With {.Text = "HCP", .Location = New Point(8, 40), .AutoSize = True}
        Private ReadOnly _Cpl As New CheckBox With {.Text = "CPL", .Location = New Point(70, 40), .AutoSize = True}
        Private ReadOnly _Cpv As New CheckBox With {.Text = "CPV", .Location = New Point(132, 40), .AutoSize = True}
        Private ReadOnly _Cplv As New CheckBox With {.Text = "CPLV", .Location = New Point(194, 40), .AutoSize = True}
        Private ReadOnly _NombreMax As New LabeledTextBox With {.Location = New Point(320, 40), .Width = 200, .LabelText = "Nombre maximum"}
        Private WithEvents _Modele As New LabeledComboBox With {.Location = New Point(8, 72), .Width = 460, .Titre = "Modèle"}
        Private WithEvents _Rechercher As New KryptonButton With {.Location = New Point(480, 70), .Width = 120}
        Private ReadOnly _Elements As New BindingSource
        Private ReadOnly _Grille As New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView With {.Dock = DockStyle.Fill, .AutoGenerateColumns = False, .AllowUserToAddRows = False}
        Private WithEvents _MultiSel As New MultiSelect With {.Dock = DockStyle.Bottom}
        Private WithEvents _Imprimer As New KryptonButton With {.Dock = DockStyle.Bottom}
        Private _UIWorker As IEditionMasseUIWorker

        ''' <summary>For the designer only.</summary>
        Public Sub New()
            Me.New(Nothing)
        End Sub

        Public Sub New(services As IServiceProvider)
            MyBase.New(services)
            _Rechercher.Values.Text = "Rechercher"
            _Imprimer.Values.Text = "Imprimer"
            _Criteres.Panel.Controls.AddRange(New Control() {_Organisme, _Annee, _Departement, _Hcp, _Cpl, _Cpv, _Cplv, _NombreMax, _Modele, _Rechercher})
            _Grille.Columns.Add(New DataGridViewCheckBoxColumn With {.DataPropertyName = NameOf(ITiersInformation.Selected), .HeaderText = "", .Width = 30})
            _Grille.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = NameOf(ITiersInformation.IdentifiantTiers), .HeaderText = "N° tiers", .ReadOnly = True})
            _Grille.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = NameOf(ITiersInformation.DenominationTiers), .HeaderText = "Tiers", .ReadOnly = True, .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill})
            ' Typed before the grid binds, so its columns find their properties (Mono binds them once).
            _Elements.DataSource = GetType(ITiersInformation)
            _Grille.DataSource = _Elements
            GrpboxListe.Panel.Controls.AddRange(New Control() {_Grille, _MultiSel, _Imprimer})
            Controls.Add(GrpboxListe)
            Controls.Add(GrpboxSelection)
            Controls.Add(_Criteres)
            ' Docked last, the list fills what the criteria, the banner and the status strip leave.
            GrpboxListe.BringToFront()
            If Not IsDesignerHosted Then _Annee.FillAnnees(2000, Date.Today.Year + 1)
        End Sub

        ''' <summary>The title of the screen.</summary>
        Public Property TitreFenetre As String
            Get
                Return BanniereTitre
            End Get
            Set(value As String)
                BanniereTitre = value
                Text = value
            End Set
        End Property

#Region "What the screen overrides"

        ''' <summary>The worker of the screen's domain.</summary>
        Protected Overridable Function InitUIWorker() As IEditionMasseUIWorker
            Return Nothing
        End Function

        ''' <summary>Searches the rows (the button "Rechercher").</summary>
        Protected Overridable Sub OnRechercherClick()
        End Sub

        Protected Overridable Sub OnAnneeChanged()
        End Sub

        Protected Overridable Sub OnOrganismeChanged()
        End Sub

        ''' <summary>The models the screen offers among those of the worker; all of them by default.</summary>
        Protected Overridable Function FilterEditions(colEdit As IEnumerable(Of BaseModeleEdition)) As IEnumerable(Of BaseModeleEdition)
            Return colEdit
        End Function

#End Region

#Region "What the screen reads"

        <Browsable(False)>
        Protected ReadOnly Property UIWorker As IEditionMasseUIWorker
            Get
                If _UIWorker Is Nothing AndAlso Not IsDesignerHosted Then _UIWorker = InitUIWorker()
                Return _UIWorker
            End Get
        End Property

        <Browsable(False)>
        Protected ReadOnly Property Organisme As Organisme
            Get
                Return _Organisme.Organisme
            End Get
        End Property

        <Browsable(False)>
        Protected ReadOnly Property Annee As GallaTor.TimeDateHelpers.Annee
            Get
                Return _Annee.Annee
            End Get
        End Property

        <Browsable(False)>
        Protected ReadOnly Property Departement As Departement
            Get
                Return _Departement.Departement
            End Get
        End Property

        ''' <summary>The most rows to find; 0 (nothing typed) for no limit.</summary>
        <Browsable(False)>
        Protected ReadOnly Property NombreMaxRecherche As Integer
            Get
                Dim n As Integer
                Return If(Integer.TryParse(_NombreMax.Text.Trim, n) AndAlso n > 0, n, 0)
            End Get
        End Property

        <Browsable(False)>
        Protected ReadOnly Property ElevHcp As Boolean
            Get
                Return _Hcp.Checked
            End Get
        End Property

        <Browsable(False)>
        Protected ReadOnly Property ElevCpl As Boolean
            Get
                Return _Cpl.Checked
            End Get
        End Property

        <Browsable(False)>
        Protected ReadOnly Property ElevCpv As Boolean
            Get
                Return _Cpv.Checked
            End Get
        End Property

        <Browsable(False)>
        Protected ReadOnly Property ElevCplv As Boolean
            Get
                Return _Cplv.Checked
            End Get
        End Property

        ''' <summary>The rows shown (ITiersInformation).</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Protected Property ElementsDataSource As Object
            Get
                Return _Elements.DataSource
            End Get
            Set(value As Object)
                _Elements.DataSource = If(value Is Nothing, GetType(ITiersInformation), CObj(New BindingList(Of ITiersInformation)(DirectCast(value, IEnumerable).Cast(Of ITiersInformation).ToList)))
                ' Mono finds a column's property by its place among the rows' properties: bound again for these rows' class.
                _Grille.DataSource = Nothing
                _Grille.DataSource = _Elements
                _MultiSel.LinkedElementsCount = _Elements.Count
            End Set
        End Property

#End Region

        ''' <summary>Whether a département is chosen for the search: none (emptied), or among the organisme's.</summary>
        Protected Sub UpdateDepartement(mode As DepartementSelectionEnum)
            If mode = DepartementSelectionEnum.Aucune Then
                _Departement.Clear()
                _Departement.ListeEnabled = False
            Else
                _Departement.InitializeFromOrganisme(Organisme)
                _Departement.ListeEnabled = True
            End If
        End Sub

        ''' <summary>Lists the worker's models for the organisme and year, as FilterEditions keeps them.</summary>
        Protected Sub LoadEditions()
            Dim items As New IntegerComboItemCollection
            If UIWorker IsNot Nothing AndAlso Organisme IsNot Nothing AndAlso Annee IsNot Nothing Then
                Dim modeles = FilterEditions(UIWorker.LoadModeles(Organisme, Annee))
                If modeles IsNot Nothing Then
                    For Each m In modeles
                        items.Add(m.Code, m.Libelle, m)
                    Next
                End If
            End If
            _Modele.Initialize(items)
            _Modele.SelectFirstItem()
        End Sub

        Protected Shared Sub MessageWarning(titre As String, message As String, ParamArray args As Object())
            UserMessage.MessageWarning(titre, message, args)
        End Sub

        Protected Overrides Sub OnCompteElements(e As EventArgs)
            StatusSetInfo(FormIcons.Information, "Nb éléments : {0} - Nb sélectionnés : {1}", _Elements.Count, Lignes.Count(Function(i) i.Selected))
        End Sub

        Private ReadOnly Property Lignes As IEnumerable(Of ITiersInformation)
            Get
                Return _Elements.Cast(Of ITiersInformation)
            End Get
        End Property

        Private Sub _Organisme_OrganismeChanged(sender As Object, e As EventArgs) Handles _Organisme.OrganismeChanged
            OnOrganismeChanged()
            LoadEditions()
        End Sub

        Private Sub _Annee_AnneeChanged(sender As Object, e As EventArgs) Handles _Annee.AnneeChanged
            OnAnneeChanged()
            LoadEditions()
        End Sub

        Private Sub _Modele_ValueChanged(sender As Object, e As EventArgs) Handles _Modele.ValueChanged
            UIWorker?.LoadPublipostage(TryCast(_Modele.SelectedModel, BaseModeleEdition))
        End Sub

        Private Sub _Rechercher_Click(sender As Object, e As EventArgs) Handles _Rechercher.Click
            CursorSetHourglass()
            Try
                OnRechercherClick()
            Finally
                CursorSetDefaut()
            End Try
        End Sub

        Private Sub _MultiSel_SelectAll(sender As Object, e As EventArgs) Handles _MultiSel.SelectAll
            Cocher(True)
        End Sub

        Private Sub _MultiSel_SelectNone(sender As Object, e As EventArgs) Handles _MultiSel.SelectNone
            Cocher(False)
        End Sub

        Private Sub Cocher(valeur As Boolean)
            For Each i In Lignes
                i.Selected = valeur
            Next
            _Elements.ResetBindings(False)
            CompteElements()
        End Sub

        ''' <summary>Prints one document per ticked row with the chosen model's mail merge.</summary>
        Private Sub _Imprimer_Click(sender As Object, e As EventArgs) Handles _Imprimer.Click
            Dim choisis = Lignes.Where(Function(i) i.Selected).ToList
            If UIWorker?.Publipostage Is Nothing OrElse choisis.Count = 0 Then Return
            ConnectBaseFormEvents(UIWorker.Publipostage)
            Try
                UIWorker.Imprimer(choisis)
            Finally
                DisconnectBaseFormEvents(UIWorker.Publipostage)
            End Try
        End Sub

    End Class

End Namespace
