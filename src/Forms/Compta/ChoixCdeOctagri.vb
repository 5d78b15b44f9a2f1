' Shows a list of Octagri orders through the dbindCommandes binding source and opens the current
' order's web link. Init must receive the collection before the form loads, because the status-bar
' count reads _Commandes. MajBoutons enables the link button only while the binding source has a
' current item.
Imports GallaTor.UI.Core
Imports Lordaren.Octagri.Objets

Namespace Forms.Compta
Public NotInheritable Class ChoixCdeOctagri
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    Private _Commandes As CommandeOctagriCollection

    Public Sub New(services As IServiceProvider)
        MyBase.New(services)

        InitializeComponent()

    End Sub

    Public Sub Init(commandes As CommandeOctagriCollection)
        If commandes Is Nothing Then Throw New ArgumentNullException("commandes")

        ' Keeping the collection here lets OnCompteElements report its count, so calling Init
        ' before Load is required.
        _Commandes = commandes

        ' The binding source feeds the grid, and its Current property is what the button handlers
        ' read.
        dbindCommandes.DataSource = commandes

    End Sub

    '*****************************************************************************
    ' Chargement de la fenêtre
    '*****************************************************************************
    Private Sub For_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        CompteElements()
        MajBoutons()

    End Sub

    '*****************************************************************************
    ' Boutons de menu
    '*****************************************************************************
    Private Sub Btn_Fermer_Click(sender As Object, e As EventArgs) Handles btnFermer.Click
        Close()

    End Sub

    '*****************************************************************************
    ' On demande à ouvrir sa commande Octagri !
    '*****************************************************************************
    Private Sub btnLinkCdeOctagri_Click(sender As Object, e As EventArgs) Handles btnLinkCdeOctagri.Click

        ' Current is Nothing when the list is empty, and the CType conversion then yields Nothing,
        ' hence the test that follows.
        Dim row As CommandeOctagri = CType(dbindCommandes.Current, CommandeOctagri)
        If row IsNot Nothing Then
            ' The object returned by OpenUrl is disposed as soon as the empty Using block ends;
            ' opening the link is the whole effect.
            Using GallaTor.Common.Navigateur.OpenUrl(row.LienHttpOctagri)
                ' Donc on s'appprête à ouvrir votre espace Octagri dans votre navigateur. Vos identifiants devraient vous êtes demandés.
            End Using
        End If

    End Sub

    Private Sub MajBoutons()

        Dim row As CommandeOctagri = CType(dbindCommandes.Current, CommandeOctagri)
        btnLinkCdeOctagri.Enabled = (row IsNot Nothing)

    End Sub

    '*****************************************************************************
    ' Compte des éléments affiché dans la barre de status
    '*****************************************************************************
    Protected Overrides Sub OnCompteElements(e As EventArgs)
        MyBase.OnCompteElements(e)

        ' The count comes from the collection passed to Init, so three orders display "Nb
        ' commandes Octagri : 3".
        StatusSetInfo(FormIcons.Information, "Nb commandes Octagri : {0}", _Commandes.Count)

        ' Recounting also refreshes the link button so it matches the current selection.
        MajBoutons()

    End Sub

    '-------------------------------------------------------------------------------
    ' Navigation dans la grille !
    '-------------------------------------------------------------------------------
    Private Sub dBindFactures_CurrentChanged(sender As Object, e As EventArgs)

        MajBoutons()

    End Sub

End Class
End Namespace
