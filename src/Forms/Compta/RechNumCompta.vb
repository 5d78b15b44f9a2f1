' Lets the user add tiers one at a time to an in-memory collection listed in a grid, with a status
' count and a double-click that opens the current tiers' link. The constructor creates the
' collection, and Load binds it to the grid through dBind_Tiers. A second binding source follows
' whichever tiers the input control has loaded.
Imports Lordaren.Winforms.KryptonToolkit.Controls
Imports Lordaren.InterServices.Objets
Imports GallaTor.UI.Core
Imports GallaTor.Common

Namespace Forms.Compta

	Public NotInheritable Partial Class RechNumCompta

		Public Sub New(services As IServiceProvider)
			MyBase.New(services)

			' REM: cet appel est requis par le Concepteur.
			InitializeComponent()

			' REM: Ajoutez une initialisation quelconque après l'appel InitializeComponent().
			_Tiers = TiersCollection.NewInstance
		End Sub

		Private ReadOnly _Tiers As TiersCollection

		#Region "Collection"
		Private Sub For_Load(sender As Object, e As EventArgs) Handles Me.Load

			' Préparation de la collection
			dBind_Tiers.DataSource = _Tiers

			' Liste des tiers
			dGrid_DemFact.AutoGenerateColumns = False
			' Columns come only from the designer, since auto-generation is turned off.
			dGrid_DemFact.DataSource = dBind_Tiers

		End Sub
		#End Region

		#Region "Boutons et contrôles"
		Private Sub Btn_Fermer_Click(sender As Object, e As EventArgs) Handles Btn_Fermer.Click
			Me.Close()
		End Sub

		Private Sub Btn_Ajouter_Click( sender As Object,  e As EventArgs) Handles Btn_Ajouter.Click

			If Not TxtTiers1.Tiers Is Nothing Then

				' Ajout de la commande
				_Tiers.Add(TxtTiers1.Tiers)
				' Without this reset the grid would not show the added item.
				dBind_Tiers.ResetBindings(True)

				' Reset
				TxtTiers1.Reset()
				' Binding to the type clears the selected-tiers fields but keeps their schema.
				dBind_TiersSelected.DataSource = GetType(Lordaren.InterServices.Objets.Tiers)
				TxtTiers1.Focus()

				Me.CompteElements()

			End If

		End Sub

		Protected Overrides Sub OnCompteElements(e As EventArgs)
			MyBase.OnCompteElements(e)
			' After three additions this shows "Nb tiers : 3".
			Me.StatusSetInfo(FormIcons.Information, "Nb tiers : {0}", Me.dBind_Tiers.Count)

		End Sub

		Private Sub TxtTiers1_TiersErased(sender As Object, e As EventArgs) Handles TxtTiers1.TiersErased
			dBind_TiersSelected.DataSource = GetType(Tiers)
		End Sub

		Private Sub TxtTiers1_TiersLoaded(sender As Object, e As EventArgs) Handles TxtTiers1.TiersLoaded
			dBind_TiersSelected.DataSource = TxtTiers1.Tiers
		End Sub
		#End Region

		#Region "Tiers"
		Private Sub dGrid_DemFact_DoubleClick(sender As Object, e As EventArgs) Handles dGrid_DemFact.DoubleClick

			Dim tAdherent = DirectCast(dBind_Tiers.Current, Tiers)
			' Current is Nothing when the grid is empty.
			If tAdherent Is Nothing Then Exit Sub

			' Whatever OpenUrl returns is disposed as soon as the call ends.
			Using Navigateur.OpenUrl(tAdherent.LienHttpOctagri)
			End Using

		End Sub

		#End Region

	End Class

End Namespace
