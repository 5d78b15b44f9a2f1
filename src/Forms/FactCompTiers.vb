' Shows a list of invoice and company pairs and displays the details of the selected pair. Init
' binds the list, and each change of current row calls RefreshTiers, which rebinds the invoice,
' company and address binding sources. The _IsRefreshing flag is shared state that blocks nested
' refreshes.
Imports Lordaren.Octagri.Objets

Namespace Forms
Public NotInheritable Class FactCompTiers : Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    ''' <summary>
    ''' Set only while RefreshTiers runs, so rebinding events raised during it do not start a second
    ''' refresh.
    ''' </summary>
    Private _IsRefreshing As Boolean

#Region " Constructeurs "

    Public Sub New(services As IServiceProvider)
        MyBase.New(services)

        Me.InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Must run before the form loads, because both FormLoaded and CurrentChanged read
    ''' dBindListe.Current as a KeyValuePair.
    ''' </summary>
    Public Sub Init(elements As Objets.FactureEntrepriseOctagriDictionary)

        ArgumentNullException.ThrowIfNull(elements, NameOf(elements))


        Me.dBindListe.DataSource = elements

    End Sub


#Region " Gestion de la form "

    Private Sub FactCompTiers_FormLoaded(sender As Object, e As EventArgs) Handles Me.FormLoaded

        If Me.dBindFacture.Count > 0 Then
            Me.dBindFacture.MoveFirst()
        End If

        Me.RefreshTiers()

    End Sub

    Private Sub Btn_Fermer_Click(sender As Object, e As EventArgs) Handles Btn_Fermer.Click
        Me.Close()
    End Sub

#End Region

#Region " Traitement de la form "

    Private Sub RefreshTiers()

        If _IsRefreshing Then Exit Sub

        Me._IsRefreshing = True
        ' With an empty list Current is Nothing, and CType to this structure gives a default pair
        ' whose Key and Value are both Nothing, which the first branch handles.
        Dim LaLigne As KeyValuePair(Of Facturation.Objets.Facture, Octagri.Objets.EntrepriseOctagri) = CType(Me.dBindListe.Current, KeyValuePair(Of Facturation.Objets.Facture, Octagri.Objets.EntrepriseOctagri))

        ' Gestion si pas de ligne courante
        If LaLigne.Key Is Nothing And LaLigne.Value Is Nothing Then
            ' Binding to a Type gives the bound controls an empty list with that type's schema.
            Me.dBindFacture.DataSource = GetType(Facturation.Objets.Facture)
            Me.dBindCA67.DataSource = GetType(Octagri.Objets.EntrepriseOctagri)

            Me.StatusSetInfo(GallaTor.UI.Core.FormIcons.DangerJaune, "Aucune vérification possible car il n'y a pas de tiers à vérifier !")
        ElseIf LaLigne.Value Is Nothing Then
            Me.dBindFacture.DataSource = LaLigne.Key
            Me.dBindCA67.DataSource = GetType(Octagri.Objets.EntrepriseOctagri)

            Me.GrpBox_Ca67.Visible = False
        Else
            With LaLigne
                Dim fact As Facturation.Objets.Facture = .Key
                Dim octa As Octagri.Objets.EntrepriseOctagri = .Value
                Dim adr As GallaTor.Domain.Entities.IAdresse = LaLigne.Value.AdresseFacturation

                Me.GrpBox_Ca67.Visible = True
                Me.dBindFacture.DataSource = fact
                Me.dBindCA67.DataSource = octa
                Me.dBindCaAdresse.DataSource = adr
            End With
        End If

        ' False refreshes the values only, because the schema has not changed.
        Me.dBindFacture.ResetBindings(False)
        Me.dBindCA67.ResetBindings(False)

        Me._IsRefreshing = False

    End Sub

    Private Sub dBindListe_CurrentChanged(sender As Object, e As EventArgs) Handles dBindListe.CurrentChanged

        MyBase.CursorSetHourglass()

        Me.RefreshTiers()

        MyBase.CursorSetDefaut()

    End Sub
#End Region

End Class
End Namespace
