Imports Xunit

''' <summary>RechNumCompta (the Octagri codes of holders) and FactCompTiers (invoice and Octagri company addresses).</summary>
Public Class RechercheOctagriTests

    Public Sub New()
        ' xUnit builds a new instance for each test, so CompteTiers.Charger runs before each of
        ' them.
        CompteTiers.Charger()
    End Sub

    <Fact>
    Public Sub HoldersAddedShowTheirOctagriCodeAndOpenTheirLink()
        Using f = Ui.Open("RechNumCompta")
            For Each numero In {"67000003", "67000004", "67123456"}
                ' Ui.Type fills the text box inside TxtTiers1 and validates the form as leaving
                ' the field would, before Btn_Ajouter adds the number.
                Ui.Type(f, Ui.Find(Of Control)(f, "TxtTiers1"), numero)
                Ui.Find(Of Button)(f, "Btn_Ajouter").PerformClick()
                ' DoEvents lets the add finish its queued window messages before the next number
                ' is typed.
                Application.DoEvents()
            Next
            Dim grille = CompteTiers.Grille(f, "dGrid_DemFact")

            ' 67123456 is a person, not a holder: the screen does not take it.
            Assert.Equal(2, grille.Rows.Count)
            Assert.Contains("Nb tiers : 2", Ui.Status(f))
            Assert.Equal("E456", grille.Rows(0).Cells("Col_NumCompta").Value)
            ' The first holder has an Octagri code and the second has none, so its cell stays
            ' Nothing.
            Assert.Null(grille.Rows(1).Cells("Col_NumCompta").Value)

            Dim ouverts = CompteTiers.Liens(
                Sub()
                    ' Moving the binding source to row 0 makes the double-click act on the holder
                    ' with code E456, and Liens collects the links it opens.
                    Ui.Part(Of BindingSource)(f, "dBind_Tiers").Position = 0
                    Ui.Raise(grille, "OnDoubleClick", EventArgs.Empty)
                End Sub)
            Assert.Equal({"http://localhost/octagri/entreprise/E456"}, ouverts)
        End Using
    End Sub

    <Fact>
    Public Sub InvoiceAndCompanyAddressesAreComparedPairByPair()
        Using f = Ui.Open("FactCompTiers")
            ' The Octagri invoice of 67000002 comes first: its tiers has no Octagri company.
            Assert.Equal("67000002", CompteTiers.Texte(f, "LabeledTextBox1"))
            ' For 67000002 the company group box stays hidden and the not-found label is shown in
            ' its place.
            Assert.False(Ui.Find(Of Control)(f, "GrpBox_Ca67").Visible)
            Assert.True(Ui.Find(Of Control)(f, "Lbl_TiersCa67NotFound").Visible)

            ' Moving the navigator to the next invoice reloads both address sides, and DoEvents
            ' lets the move's handlers run.
            Ui.Find(Of BindingNavigator)(f, "dNavListe").MoveNextItem.PerformClick()
            Application.DoEvents()

            Assert.Equal("67123456", CompteTiers.Texte(f, "LabeledTextBox1"))
            Assert.True(Ui.Find(Of Control)(f, "GrpBox_Ca67").Visible)
            Assert.Equal("1 rue des Champs", CompteTiers.Texte(f, "Txt_Ede_Adresse"))
            ' Both addresses are shown as stored, one in mixed case and one in capitals, with no
            ' change made to match them.
            Assert.Equal("2 RTE DE LA FERME", CompteTiers.Texte(f, "Txt_Ca67_Adresse"))
            Assert.Equal("C0042", CompteTiers.Texte(f, "LabeledTextBox2"))
        End Using
    End Sub

End Class
