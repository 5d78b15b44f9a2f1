' Mass-edition form for contributions. The year and organisation fill the contribution-type combo,
' and the chosen type drives the department selection and the list of edition models. A search
' reads the checked radio button as a search mode and runs the query through the Facturation-keyed
' UI worker. It then warns when a tiers appears more than once, binds the worker's items and
' recounts them. Several methods read the selected type through the TypeCotisation property and
' stop when it is Nothing.
Imports Lordaren.Core.UI
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports GallaTor.Objets.Editions
Imports GallaTor.Objets.References
Imports Lordaren.Facturation.Editions
Imports Lordaren.Facturation.Objets
Imports GallaTor.UI.Specialized
Imports GallaTor.UI.Core
Imports Lordaren.Facturation.UIWorkers
Imports System.Text
Imports System.Environment
Imports GallaTor.Extensions
Imports Microsoft.Extensions.DependencyInjection

Namespace Forms.Editions
Public NotInheritable Class EditionMasseCotis

    Inherits Lordaren.Winforms.KryptonToolkit.Forms.Editions.BaseEditionMasse

    Public Sub New(services As IServiceProvider)
        MyBase.New(services)
        InitializeComponent()
    End Sub

    Protected Overrides Function InitUIWorker() As IEditionMasseUIWorker
        ' The worker is resolved by the Facturation key. OnRechercherClick casts it to
        ' IEditionMasseCotisationUIWorker, so the registered worker must implement that interface
        ' or the search throws InvalidCastException.
        Return Services.GetRequiredKeyedService(Of IEditionMasseUIWorker)(LordarenDomainEnum.Facturation)
    End Function

    Protected Overrides Sub OnRechercherClick()
        ' Without a publipostage or a selected contribution type there is nothing to search, so
        ' the click does nothing.
        If UIWorker.Publipostage Is Nothing OrElse TypeCotisation Is Nothing Then
            Exit Sub
        End If
        ' The radio checks are independent, so the last checked one in this sequence wins. If none
        ' is checked, mode keeps the enum's zero default.
        Dim mode As ModeRechercheMasse
        If radTous.Checked Then mode = ModeRechercheMasse.Tous
        If radTousPrelOK.Checked Then mode = ModeRechercheMasse.TousPrelOk
        If radFacture.Checked Then mode = ModeRechercheMasse.Facture
        If radPrelevement_TitreNonTeste.Checked Then mode = ModeRechercheMasse.PrlvTitreNonTeste
        If radPrelevement_TitreRealise.Checked Then mode = ModeRechercheMasse.PrlvTitreReaL
        If radPrelevement_TitreNonRealise.Checked Then mode = ModeRechercheMasse.PrlvTitreNonReal

        ' Base-form events on the publipostage are connected only around the search and the
        ' binding, and disconnected once the items are bound.
        ConnectBaseFormEvents(UIWorker.Publipostage)
        DirectCast(UIWorker, IEditionMasseCotisationUIWorker).RechercherMasse(NombreMaxRecherche, TypeCotisation, Departement, mode, ElevHcp, ElevCpl, ElevCpv, ElevCplv)

        ' Rows are grouped by identifier and name together. A tiers stored under two different
        ' names forms two groups and is not reported as a duplicate.
        Dim tiersInfo = From tiersInfos As ITiersInformation In UIWorker.Items
                        Group By NumTiers = tiersInfos.IdentifiantTiers, NomTiers = tiersInfos.DenominationTiers Into NbTiers = Count()

        Dim tiersInfoSimplified = From infos In tiersInfo
                                  Select New With {.NumTiers = infos.NumTiers, .NomTiers = infos.NomTiers, .NbTiers = infos.NbTiers}

        ' Each group holds at least one row, so a count other than 1 means two or more. For
        ' example, tiers 1520 found three times gives the line "1520 - name (3 fois)".
        Dim groupedTiers = From tiersDetail In tiersInfoSimplified
                           Where tiersDetail.NbTiers <> 1
                           Order By tiersDetail.NumTiers
                           Select tiersDetail

        ' The warning only informs: the results are still bound below, and the user is asked to
        ' uncheck the duplicate lines.
        If groupedTiers.Any Then
            Dim strBuilder = New StringBuilder
            strBuilder.Append("La liste comporte des tiers qui apparaissent à plusieurs reprises." & NewLine &
                              "Cette situation est sans doute la conséquence de doublons dans le base de données de la Chambre." & NewLine &
                              "Décochez les lignes en doublons des tiers suivants ou corrigez le doublon directement dans la base Chambre avant de lancer cette édition de masse." & NewLine &
                              "Les tiers concernés sont : " & NewLine)
            For Each ts In groupedTiers
                strBuilder.Append("{0} - {1} ({2} fois)".ToFormatInvariant(ts.NumTiers, ts.NomTiers, ts.NbTiers) & NewLine)
            Next
            MessageWarning("ATTENTION : Présence de doublons dans la liste !", strBuilder.ToString)
        End If
        ElementsDataSource = UIWorker.Items
        DisconnectBaseFormEvents(UIWorker.Publipostage)
        CompteElements()
    End Sub

    Protected Overrides Sub OnAnneeChanged()
        Me.LoadTypeCotisation()
    End Sub

    Protected Overrides Sub OnOrganismeChanged()
        Me.LoadTypeCotisation()
    End Sub

    ''' <summary>
    ''' Keeps only the models whose TypeDocument equals the selected type's CompatibleEdition. With
    ''' no type or no input it returns Nothing rather than an empty collection. The input must
    ''' really be a FacturationModeleEditionCollection, or the DirectCast throws.
    ''' </summary>
    Protected Overrides Function FilterEditions(colEdit As IEnumerable(Of BaseModeleEdition)) As IEnumerable(Of BaseModeleEdition)
        'Filtre les modeles 
        If TypeCotisation Is Nothing Or colEdit Is Nothing Then Return Nothing
        Dim newCol = New FacturationModeleEditionCollection
        For Each modele As FacturationModeleEdition In DirectCast(colEdit, FacturationModeleEditionCollection)
            If modele.TypeDocument = TypeCotisation.CompatibleEdition Then newCol.Add(modele)
        Next
        Return newCol
    End Function

    Private Sub cmbTypeCotisation_ValueChanged(sender As Object, e As EventArgs) Handles cmbTypeCotisation.ValueChanged
        ' With no type selected, the department selection is reset with 0. The edition list is
        ' reloaded in both cases.
        If TypeCotisation Is Nothing Then
            UpdateDepartement(0)
        Else
            UpdateDepartement(TypeCotisation.DepartementSelectionEnum)
        End If
        LoadEditions()
    End Sub

    Private ReadOnly Property TypeCotisation As TypeCotisation
        Get
            ' Gives Nothing when the combo has no selection. A selected model of another type
            ' makes the DirectCast throw.
            Return DirectCast(Me.cmbTypeCotisation.SelectedModel, TypeCotisation)
        End Get
    End Property

    Private Sub LoadTypeCotisation()
        ' Skipped in the designer and whenever the combo has not been created yet.
        If IsDesignerHosted OrElse cmbTypeCotisation Is Nothing Then
            Exit Sub
        End If
        ' Types need both year and organisation. If either is missing, the combo is emptied.
        If Me.Organisme Is Nothing Or Annee Is Nothing Then
            Me.cmbTypeCotisation.Clear()
        Else
            Dim coll = New IntegerComboItemCollection
            For Each typeCotis In TypeCotisationCollection.Load(Annee, Organisme)
                ' Each item is keyed by the type id, shown with its label and carries the
                ' TypeCotisation itself as model, which the TypeCotisation property reads back.
                coll.Add(typeCotis.IdTypeCotisation, typeCotis.Libelle, typeCotis)
            Next
            cmbTypeCotisation.Initialize(coll)
            ' The first type is preselected each time the list is rebuilt.
            cmbTypeCotisation.SelectFirstItem()
        End If
    End Sub

End Class
End Namespace
