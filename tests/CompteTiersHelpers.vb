Imports System.IO
Imports Xunit

''' <summary>The data the tests of a tiers' account share, and how they work its screens.</summary>
Public NotInheritable Class CompteTiers

    ''' <summary>
    ''' The private constructor keeps the class from being instantiated, so only its shared members
    ''' are used.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Tiers 67123456 (flagged herd, Octagri company E123, billing address) and 67000002 (no Octagri code); the
    ''' invoices of 67123456: 101 CARAE billed, 20 € of 120 € paid by cheque, two Octagri orders (RDO-1 on it, RDO-2 on
    ''' its line); 102 CARAE paid, with a title; 103 CARAE Octagri invoice to bill (RDO-2); 104 GDS67 cancelled;
    ''' 105 CAIAE billed, of cotisation 7; 107 CARAE billed, of order 31, with title 77 (n° 901 of 24, at reminder n°2 of
    ''' 01/09/2025). Holders 67000003
    ''' (Octagri E456) and 67000004; 108, the Octagri invoice of 67000002 to bill.
    ''' </summary>
    Public Shared Sub Charger()
        ' Every insert below sets its ids explicitly, and the sequences are moved past them at the
        ' end.
        Db.Reset()
        ' Tiers 1 has a CodeOctagri that matches company E123, while tiers 2 has none.
        Db.Execute("INSERT INTO dbo.IS_TIERS (IdTiers, TypeTiers, Numero, Civilite, Nom, Prenom, CodeOctagri, Telephone, DtDebutActivite) VALUES " &
                   "(1, 1, '67123456', 'M.', 'DUPONT', 'Jean', 'E123', '0388000000', '2000-01-01'), (2, 1, '67000002', 'Mme', 'MARTIN', 'Anne', NULL, NULL, '2000-01-01')")
        ' Tiers 1 has both a 'P' address and an 'F' address, which is the billing address. Tiers 2
        ' has only a 'P' address.
        Db.Execute("INSERT INTO dbo.IS_TIERS_ADRESSE (CdTiers, TypeAdresse, Civilite, Nom, Adresse1, Adresse2, CodePostal, Commune, Pays) VALUES " &
                   "(1, 'P', 'M.', 'DUPONT Jean', '1 rue des Champs', NULL, '67000', 'STRASBOURG', 'FRANCE'), " &
                   "(1, 'F', 'M.', 'DUPONT Jean', '2 route de la Ferme', 'BP 3', '67100', 'STRASBOURG', 'FRANCE'), " &
                   "(2, 'P', 'Mme', 'MARTIN Anne', '3 place du Marché', NULL, '68000', 'COLMAR', 'FRANCE')")
        ' These are type-2 holders. 67000003 is attached to tiers 1 through IdTiersRattachement,
        ' and 67000004 is attached to nobody.
        Db.Execute("INSERT INTO dbo.IS_TIERS (IdTiers, TypeTiers, Numero, Nom, CodeOctagri, DtDebutActivite, IdTiersRattachement) VALUES " &
                   "(3, 2, '67000003', 'EARL DUPONT', 'E456', '2000-01-01', 1), (4, 2, '67000004', 'GAEC DES PRES', NULL, '2000-01-01', NULL)")
        Db.Execute("INSERT INTO dbo.IS_TIERS_ADRESSE (CdTiers, TypeAdresse, Nom, Adresse1, CodePostal, Commune) VALUES " &
                   "(3, 'P', 'EARL DUPONT', '1 rue des Champs', '67000', 'STRASBOURG'), (4, 'P', 'GAEC DES PRES', 'Ferme des Prés', '67200', 'ERSTEIN')")
        ' EstFlaguePasseport -1 is the true value that marks the herd as flagged.
        Db.Execute("INSERT INTO dbo.IS_CHEPTEL (CdTiers, Espece, Categorie, EstFlaguePasseport) VALUES (1, 'BV', 'HCP', -1)")
        Db.Execute("INSERT INTO dbo.OCT_ENTREPRISE (CodeEntreprise, NumeroComptabilite, Civilite, Nom, Adresse1, CodePostal, Commune, Pays) VALUES " &
                   "('E123', 'C0042', 'M.', 'DUPONT JEAN', '2 RTE DE LA FERME', '67100', 'STRASBOURG', 'FRANCE')")
        ' RDO-1 is in progress for 120. RDO-2 is finished with 0 in progress.
        Db.Execute("INSERT INTO dbo.OCT_COMMANDE (CleRdo, CodeEntreprise, Titre, EnCours, LibelleStatut, MontantHT, MontantTVA, MontantTTC) VALUES " &
                   "('RDO-1', 'E123', 'Conseil cultures', 120, 'En cours', 100, 20, 120), ('RDO-2', 'E123', 'Formation', 0, 'Terminée', 40, 8, 48)")
        ' Invoice 105 refers to this cotisation by id 7.
        Db.Execute("INSERT INTO dbo.FAC_COMPL_COTISATION (IdComplCotisation, CdOrganisme, Annee, NumeroTiers, SecteurCL, DtValeur, DtCreation, Commentaire) VALUES " &
                   "(7, 'CAIAE', '24', '67123456', 'S12', '2024-03-01', '2024-03-01 10:00', 'Cotisation bovine')")
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_PRESTATION VALUES ('CARAE','IDEN','Identification',0,NULL)")
        Db.Execute("INSERT INTO dbo.FAC_PRESTATIONS (IdPrestation, CdOrganisme, CdCategorie, CodePrestation, LibellePrestation, DtDebValidite) VALUES (1, 'CARAE', 'IDEN', 'BOUC', 'Bouclage ovin', '2024-01-01')")
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_ARTICLE VALUES ('CARAE','IDEN','Identification')")
        Db.Execute("INSERT INTO dbo.FAC_REF_ARTICLE (IdReference, CdOrganisme, CdCategorie, LibelleReference) VALUES (11, 'CARAE', 'IDEN', 'Visite')")
        ' The tariff is 50 HT and discountable (-1). Its VAT sector comes from a SELECT, so if no
        ' 'CAR'/'N' sector exists, no tariff row is inserted.
        Db.Execute("INSERT INTO dbo.FAC_TARIF_ARTICLE (IdTarifArticle, CdOrganisme, CdCategorie, CdReference, Libelle, MontantUnitHT, DtDebValidite, Remisable, CdSecteurTva) " &
                   "SELECT 21, 'CARAE', 'IDEN', 11, 'Visite d''élevage', 50.00, '2024-01-01', -1, IdSecteurTva FROM dbo.FAC_SECTEUR_TVA WHERE CdComptabilite = 'CAR' AND Code = 'N'")
        ' Order 31 is on prestation 1, and invoice 107 is built from it.
        Db.Execute("INSERT INTO dbo.FAC_CDE_COMMANDE (IdCommande, CdPrestation, CdOrganisme, CdAnnee, TypeFacture, DtValeur, TypeTiers, NumTiers, DtCreation, UserCreation) " &
                   "VALUES (31, 1, 'CARAE', '24', 'F', '2024-04-01', 1, '67123456', '2024-04-01 09:00', 'facturation')")
        Db.Execute("INSERT INTO dbo.FAC_CDE_ARTICLE (CdCommande, CdTarifArticle, NombreElement) VALUES (31, 21, 2)")
        ' In 101, 20 paid of 120 leaves 100. In 107, 2 x 50 = 100 HT plus 20 gives 120, carried by
        ' title 77. 104 is cancelled (Annule -1, status 'AN'). 103 and 108 are type 'O' with no
        ' billing date.
        Db.Execute("INSERT INTO dbo.FAC_FACTURE (IdFacture, CdOrganisme, Annee, CdPrestation, CdCommande, CdComplCotisation, CdMuseTitre, TypeFacture, Statut, NumeroOrdre, " &
                   "TypeTiers, NumTiers, Destinataire1, AdresseVoie, CodePostal, Commune, Pays, NetHT, NetTva, NetTTC, TotalPaye, ResteAPayer, NbPaiements, " &
                   "DtCreation, UserCreation, DtMiseEnFact, DtLimitePaiement, Annule, OctagriCleRdo, MoisCL) VALUES " &
                   "(101, 'CARAE', '24', NULL, NULL, NULL, NULL, 'F', 'EF', 12, 1, '67123456', 'M. DUPONT Jean', '1 rue des Champs', '67000', 'STRASBOURG', 'FRANCE', 100, 20, 120, 20, 100, 1, '2024-01-10', 'facturation', '2024-02-01', '2024-03-01', 0, 'RDO-1', '03'), " &
                   "(102, 'CARAE', '24', NULL, NULL, NULL, 55, 'F', 'PA', 13, 1, '67123456', 'M. DUPONT Jean', '1 rue des Champs', '67000', 'STRASBOURG', 'FRANCE', 41.67, 8.33, 50, 50, 0, 1, '2024-01-11', 'facturation', '2024-02-01', '2024-03-01', 0, NULL, NULL), " &
                   "(103, 'CARAE', '24', NULL, NULL, NULL, NULL, 'O', 'AT', NULL, 1, '67123456', 'M. DUPONT Jean', '1 rue des Champs', '67000', 'STRASBOURG', 'FRANCE', 25, 5, 30, 0, 30, 0, '2024-01-12', 'facturation', NULL, NULL, 0, 'RDO-2', NULL), " &
                   "(104, 'GDS67', '24', NULL, NULL, NULL, NULL, 'F', 'AN', NULL, 1, '67123456', 'M. DUPONT Jean', '1 rue des Champs', '67000', 'STRASBOURG', 'FRANCE', 40, 0, 40, 0, 0, 0, '2024-01-13', 'facturation', NULL, NULL, -1, NULL, NULL), " &
                   "(105, 'CAIAE', '24', NULL, NULL, 7, NULL, 'F', 'EF', 5, 1, '67123456', 'M. DUPONT Jean', '1 rue des Champs', '67000', 'STRASBOURG', 'FRANCE', 66.67, 13.33, 80, 0, 80, 0, '2024-03-02', 'facturation', '2024-03-05', '2024-04-05', 0, NULL, NULL), " &
                   "(107, 'CARAE', '24', 1, 31, NULL, 77, 'F', 'EF', 15, 1, '67123456', 'M. DUPONT Jean', '1 rue des Champs', '67000', 'STRASBOURG', 'FRANCE', 100, 20, 120, 0, 120, 0, '2024-04-01 09:00', 'facturation', '2024-04-10', '2024-05-10', 0, NULL, NULL), " &
                   "(108, 'CARAE', '24', NULL, NULL, NULL, NULL, 'O', 'AT', NULL, 1, '67000002', 'Mme MARTIN Anne', '3 place du Marché', '68000', 'COLMAR', 'FRANCE', 10, 2, 12, 0, 12, 0, '2024-05-01', 'facturation', NULL, NULL, 0, NULL, NULL)")
        Db.Execute("INSERT INTO dbo.FAC_ARTICLE (CdFacture, CdTarifArticle, Rang, Libelle, NombreElement, MontantUnitBrutHT, TauxTva, NetHT, NetTva, NetTTC, OctagriCleRdo) VALUES " &
                   "(101, NULL, 1, 'Conseil', 1, 100, 0.2, 100, 20, 120, 'RDO-2'), (102, NULL, 1, 'Analyse', 1, 41.67, 0.2, 41.67, 8.33, 50, NULL), " &
                   "(107, 21, 1, 'Visite d''élevage', 2, 50, 0.2, 100, 20, 120, NULL)")
        Db.Execute("INSERT INTO dbo.FAC_MUSE_TITRE (IdMuseTitre, CdOrganisme, AnneeTitre, NumeroTitre, DtTitre, NiveauRelance, DtDerniereRelance) VALUES (77, 'CARAE', '24', 901, '15/04/2024', 2, '01/09/2025')")
        ' The cheque of 20 matches 101's TotalPaye, and the 50 matches 102's.
        Db.Execute("INSERT INTO dbo.FAC_PAIEMENT (CdFacture, DtPaiement, MontantPaye, CdTypePaiement, Detail) VALUES (101, '2024-02-10', 20, 'C', 'Chèque n° 1'), (102, '2024-02-12', 50, 'T', NULL)")
        ' PostgreSQL folds unquoted names to lowercase. After setval to 200, the next generated
        ' invoice id is 201, which clears the fixed ids 101 to 108.
        Db.Execute("SELECT setval(pg_get_serial_sequence('dbo.fac_facture', 'idfacture'), 200)")
        ' The same applies here: new orders start at 101, past the fixed order 31.
        Db.Execute("SELECT setval(pg_get_serial_sequence('dbo.fac_cde_commande', 'idcommande'), 100)")
    End Sub

    ''' <summary>FactTiers opened as the start opens it, with the invoices of the tiers of that number found.</summary>
    Public Shared Function Compte(Optional numero As String = "67123456") As Form
        Dim f = Ui.Open("FactTiers")
        ' The form is returned already showing that tiers' invoices.
        Rechercher(f, numero)
        Return f
    End Function

    Public Shared Sub Rechercher(f As Form, numero As String)
        Ui.Type(f, Ui.Find(Of Control)(f, "ctlTiers"), numero)
        ' Typing the number alone does not load anything; the search button does.
        Cliquer(f, "Btn_Rechercher")
    End Sub

    Public Shared Function Grille(f As Form, Optional nom As String = "dGrid_Factures") As DataGridView
        Return Ui.Find(Of DataGridView)(f, nom)
    End Function

    ''' <summary>The row of the invoice of that id in the list of FactTiers.</summary>
    Public Shared Function Ligne(f As Form, idFacture As Integer) As DataGridViewRow
        ' Single throws when the invoice is absent from the grid or appears twice. The cast fails
        ' if the grid is bound to anything other than VisuFacture.
        Return Grille(f).Rows.Cast(Of DataGridViewRow).Single(Function(r) DirectCast(r.DataBoundItem, Global.Lordaren.Facturation.Objets.VisuFacture).IdFacture = idFacture)
    End Function

    Public Shared Function Cellule(f As Form, idFacture As Integer, colonne As String) As String
        ' This reads the displayed value. Convert.ToString turns Nothing into an empty string, and
        ' both no-break spaces become plain spaces so expected strings can use ordinary spaces.
        Return Convert.ToString(Ligne(f, idFacture).Cells(colonne).FormattedValue).Replace(ChrW(160), " "c).Replace(ChrW(8239), " "c)
    End Function

    ''' <summary>Makes the invoice's row current and double-clicks the grid, as a person opens what is behind it.</summary>
    Public Shared Sub Ouvrir(f As Form, idFacture As Integer)
        ' The position is set through the binding source, so the invoice's item is current before
        ' the double click is raised.
        Ui.Part(Of BindingSource)(f, "dBindFactures").Position = Ligne(f, idFacture).Index
        Ui.Raise(Grille(f), "OnDoubleClick", EventArgs.Empty)
    End Sub

    ''' <summary>The text of a labelled control's box.</summary>
    Public Shared Function Texte(f As Control, nom As String) As String
        Dim c = Ui.Find(Of Control)(f, nom)
        ' The box is the control itself when it is a text box. Otherwise it is its first child
        ' text box, which can be Nothing.
        Dim box = If(TypeOf c Is TextBoxBase, c, c.Controls.OfType(Of TextBoxBase).FirstOrDefault)
        ' With no text box found, this falls back to the control's own text.
        Return If(box, c).Text.Replace(ChrW(160), " "c).Replace(ChrW(8239), " "c)
    End Function

    ''' <summary>The documents (HTML) written since <paramref name="depuis"/>, newest first.</summary>
    Public Shared Function Documents(depuis As Date) As List(Of String)
        Dim d As New DirectoryInfo(GallaTor.Objets.Editions.DossierEditions.Chemin)
        ' If the folder does not exist, the result is an empty list rather than an exception.
        If Not d.Exists Then Return New List(Of String)
        ' There is one second of slack before depuis, so a file stamped in the same second still
        ' counts. Entities are decoded, and no-break spaces are normalised as in Cellule.
        Return d.GetFiles("*.html").Where(Function(x) x.LastWriteTime >= depuis.AddSeconds(-1)).
            OrderByDescending(Function(x) x.LastWriteTimeUtc).Select(Function(x) Net.WebUtility.HtmlDecode(File.ReadAllText(x.FullName)).Replace(ChrW(160), " "c).Replace(ChrW(8239), " "c)).ToList
    End Function

    ''' <summary>The URLs handed to the browser while <paramref name="work"/> runs.</summary>
    Public Shared Function Liens(work As Action) As List(Of String)
        Dim ouverts As New List(Of String)
        ' The current opener is kept so it can be put back.
        Dim avant = GallaTor.Common.Navigateur.Opener
        ' The replacement records each URL and opens nothing.
        GallaTor.Common.Navigateur.Opener = Function(url)
                                                ouverts.Add(url)
                                                Return Nothing
                                            End Function
        Try
            work()
        Finally
            ' Finally restores the opener even when work throws, so later tests see the original
            ' one.
            GallaTor.Common.Navigateur.Opener = avant
        End Try
        ' URLs are returned in the order they were opened, and the list is empty when nothing was
        ' opened.
        Return ouverts
    End Function

End Class
