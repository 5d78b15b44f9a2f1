Imports System.IO
Imports System.Reflection
Imports GallaTor.UI.Specialized
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.Commandes
Imports Lordaren.InterServices.Objets
Imports Xunit

''' <summary>The data the order tests share, and how they work the order screens.</summary>
Public Module Commandes

    Public Const Annee As Integer = 2024

    ''' <summary>
    ''' A service of CARAE (category IDEN) whose article category holds a visit (50 € HT, VAT 20 %, discountable),
    ''' advice (12,50 € HT, VAT 10 %), ear tags R97 (1,25 € HT) and a shipping fee (8 € HT); two tiers, one per département.
    ''' </summary>
    Public Sub Charger()
        Db.Reset()
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_PRESTATION VALUES ('CARAE','IDEN','Identification',0,NULL)")
        Db.Execute("INSERT INTO dbo.FAC_PRESTATIONS (CdOrganisme,CdCategorie,CodePrestation,LibellePrestation,TauxRemisePrelAuto,DtDebValidite) VALUES ('CARAE','IDEN','BOUC','Bouclage ovin',0.05,'01/01/2024')")
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_ARTICLE VALUES ('CARAE','IDEN','Identification')")
        Db.Execute("INSERT INTO dbo.FAC_REF_ARTICLE (IdReference, CdOrganisme, CdCategorie, LibelleReference, TypeSpecial) VALUES (11,'CARAE','IDEN','Visite',NULL),(12,'CARAE','IDEN','Conseil',NULL),(13,'CARAE','IDEN','Boucles R97','R97'),(14,'CARAE','IDEN','Frais de port','FDP')")
        Db.Execute("INSERT INTO dbo.FAC_TARIF_ARTICLE (CdOrganisme, CdCategorie, CdReference, Libelle, MontantUnitHT, DtDebValidite, Remisable, CdSecteurTva) " &
                   "SELECT 'CARAE','IDEN',r.Ref,r.Lib,r.Prix,'01/01/2024',r.Rem,(SELECT IdSecteurTva FROM dbo.FAC_SECTEUR_TVA WHERE CdComptabilite='CAR' AND Code=r.Tva) " &
                   "FROM (VALUES (11,'Visite d''élevage',50.00,-1,'N'),(12,'Conseil technique',12.50,0,'R'),(13,'Boucle R97 OC',1.25,0,'N'),(14,'Frais de port',8.00,0,'N')) AS r(Ref,Lib,Prix,Rem,Tva)")
        Db.Execute("INSERT INTO dbo.IS_TIERS (IdTiers, TypeTiers, Numero, Nom, Prenom, DtDebutActivite) VALUES (1,1,'67123456','MARTIN','Paul','01/01/2000'),(2,1,'68000001','WEBER','Anne','01/01/2000')")
        Db.Execute("INSERT INTO dbo.IS_TIERS_ADRESSE (CdTiers, TypeAdresse, Civilite, Nom, Adresse1, CodePostal, Commune, Pays) VALUES (1,'P','M.','MARTIN Paul','1 rue des Champs','67000','Strasbourg','France'),(2,'P','Mme','WEBER Anne','2 rue Haute','68000','Colmar','France')")
    End Sub

    ''' <summary>Runs <paramref name="work"/> on the next dialog of type T that <paramref name="trigger"/> shows, closes it if still open, and rethrows what failed in it.</summary>
    Public Sub Dans(Of T As Form)(trigger As Action, work As Action(Of T))
        Dim erreur As Exception = Nothing
        ' The order dialog lets pending events run while it builds its articles: a person waits for it to be done.
        Dim enCours = GetType(T).GetField("_IsProcessing_Reset", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim timer As New Timer With {.Interval = 20}
        AddHandler timer.Tick,
            Sub()
                Dim dialog = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                If dialog Is Nothing OrElse (enCours IsNot Nothing AndAlso CBool(enCours.GetValue(dialog))) Then Return
                timer.Dispose()
                Try
                    dialog.Activate()
                    For i = 1 To 5
                        Application.DoEvents()
                    Next
                    work(dialog)
                Catch ex As Exception
                    erreur = ex
                Finally
                    If Not dialog.IsDisposed AndAlso dialog.Visible Then dialog.Close()
                End Try
            End Sub
        timer.Start()
        trigger()
        Application.DoEvents()
        If erreur IsNot Nothing Then Throw New Exception("Dans " & GetType(T).Name & " : " & erreur.Message, erreur)
    End Sub

    ''' <summary>Opens CdeCoursGeneric from the start, chooses CARAE, the year and the category, and works the orders in progress it opens.</summary>
    Public Sub EnCours(work As Action(Of CommandesActives))
        Dim f = Ui.Open("CdeCoursGeneric")
        Try
            For i = 1 To 5
                Application.DoEvents()
            Next
            Ui.Find(Of Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector)(f, "ctlOrganisme").Organisme = Organisme.GetOrganisme("CARAE")
            Ui.Find(Of GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector)(f, "ctlAnnee").Annee = New GallaTor.TimeDateHelpers.Annee(Annee)
            Choisir(f, "cmbCategorie", "IDEN")
            Dans(Of CommandesActives)(Sub() Cliquer(f, "btnVisualiser"), work)
        Finally
            f.Dispose()
        End Try
    End Sub

    Public Sub Cliquer(f As Control, name As String)
        Dim b = Ui.Find(Of Button)(f, name)
        Assert.True(b.Enabled AndAlso b.Visible, name & " n'est pas actif.")
        b.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Picks the item of that key in a labelled combo, as a person would.</summary>
    Public Sub Choisir(f As Control, name As String, value As Object)
        Dim combo = Ui.Find(Of Control)(f, name).Controls.OfType(Of ComboBox).Single
        combo.SelectedIndex = combo.Items.Cast(Of ComboItem).ToList.FindIndex(Function(i) Object.Equals(i.Value, value))
        Quitter(combo.Parent)
    End Sub

    Public Sub Saisir(f As Control, name As String, text As String)
        Dim c = Ui.Find(Of Control)(f, name)
        Dim box = If(TypeOf c Is TextBoxBase, c, c.Controls.OfType(Of TextBoxBase).Single)
        box.Text = text
        Quitter(c)
    End Sub

    ''' <summary>Leaves a control: its bound values are written (only this control is validated, as when a person tabs out of it).</summary>
    Private Sub Quitter(c As Control)
        For Each b As Binding In c.DataBindings
            b.WriteValue()
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>Types the tiers' number in the order's tiers selector.</summary>
    Public Sub SaisirTiers(f As Control, numero As String)
        Dim box = Ui.Find(Of Control)(f, "SelectTiers").Controls.OfType(Of TextBox).Single
        box.Text = numero
        Application.DoEvents()
    End Sub

    ''' <summary>Types a quantity in the article's box of the bon ("1_2": group 1, article 2).</summary>
    Public Sub Quantite(f As Control, article As String, n As Decimal)
        Dim box = Ui.Find(Of GallaTor.Winforms.KryptonToolkit.Controls.DecimalTextBox)(f, "Txt_Nb_" & article)
        Assert.True(box.TextEnabled, "La quantité " & article & " n'est pas saisissable.")
        box.Value = n
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks a button that a header group shows (ButtonSpecHeaderGroup).</summary>
    Public Sub CliquerEntete(f As Form, champ As String)
        Dim spec = Ui.Part(Of Krypton.Toolkit.ButtonSpecHeaderGroup)(f, champ)
        Dim bouton = DirectCast(GetType(Krypton.Toolkit.ButtonSpecHeaderGroup).GetField("_button", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(spec), Button)
        bouton.PerformClick()
        Application.DoEvents()
    End Sub

    Public Function Lignes(f As Control, grid As String) As Integer
        Return Ui.Find(Of DataGridView)(f, grid).Rows.Count
    End Function

    ''' <summary>Makes row <paramref name="index"/> current and double-clicks the grid.</summary>
    Public Sub Ouvrir(f As Form, grid As String, source As String, index As Integer)
        Ui.Part(Of BindingSource)(f, source).Position = index
        Ui.Raise(Ui.Find(Of DataGridView)(f, grid), "OnDoubleClick", EventArgs.Empty)
    End Sub

    ''' <summary>Ticks the rows of these indexes in a list of selectable objects.</summary>
    Public Sub Cocher(f As Form, source As String, ParamArray index As Integer())
        Dim bs = Ui.Part(Of BindingSource)(f, source)
        For Each i In index
            DirectCast(bs(i), GallaTor.Objets.Core.BaseEntity).Selected = True
        Next
        DirectCast(f, GallaTor.Winforms.KryptonToolkit.Forms.BaseForm).CompteElements()
        Application.DoEvents()
    End Sub

    ''' <summary>Enters and saves an order from the first bon: tiers, quantities by article, invoice type.</summary>
    Public Sub SaisirCommande(actives As CommandesActives, tiers As String, typeFacture As String, ParamArray quantites As (String, Decimal)())
        Dans(Of MajCommande)(Sub() Cliquer(actives, "Btn_New"),
            Sub(m)
                SaisirTiers(m, tiers)
                Choisir(m, "cmbTypeFacture", typeFacture)
                If typeFacture = "R" Then Choisir(m, "cmbTypePaiement", "C")
                For Each q In quantites
                    Quantite(m, q.Item1, q.Item2)
                Next
                Cliquer(m, "Btn_Valider")
            End Sub)
    End Sub

    ''' <summary>The text of the last document printed (the newest file of the editions folder).</summary>
    Public Function DernierDocument() As String
        Dim d = New DirectoryInfo(GallaTor.Objets.Editions.DossierEditions.Chemin)
        Return Net.WebUtility.HtmlDecode(File.ReadAllText(d.GetFiles("*.html").OrderByDescending(Function(x) x.LastWriteTimeUtc).ThenByDescending(Function(x) x.Name).First.FullName)).Replace(ChrW(160), " "c).Replace(ChrW(8239), " "c)
    End Function

End Module
