Imports GallaTor.UI.Core
Imports Xunit

''' <summary>The data the maintenance tests share, and how they run a numbered treatment.</summary>
Public NotInheritable Class Maintenance

    ''' <summary>
    ''' The private constructor with no body means the class is never instantiated; it only holds
    ''' shared helpers.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' CAIAE cotisation types of the campaign (year 2 digits): 5 bovine (COBO: base fee 40 € fixed, bovine CVO 1.50 € an
    ''' UBE) and 6 ovine/caprine (COOC, no article); cotisation 7 of tiers 67123456 (10 + 2 UBE with bovine CVO) and its
    ''' invoice 401 billed on 05/03, with its two lines (40 + 18 € HT, no VAT); when asked, also the CIE prestations 12
    ''' (bovine) and 13 (ovine/caprine) that the split treatments give to the new types.
    ''' </summary>
    Public Shared Sub Cotisations(campagne As String, Optional avecPrestationsCie As Boolean = False)
        ' The categories come first because the prestations, article categories and tariffs
        ' written next use the CAIAE codes IPGBO and IPGOC.
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_PRESTATION VALUES ('CAIAE','IPGBO','Identification bovine',0,NULL), ('CAIAE','IPGOC','Identification ovine',0,NULL)")
        Db.Execute("INSERT INTO dbo.FAC_PRESTATIONS (IdPrestation, CdOrganisme, CdCategorie, CodePrestation, LibellePrestation, DtDebValidite) VALUES " &
                   "(10, 'CAIAE', 'IPGBO', 'COBO', 'Cotisation bovine', '2020-01-01'), (11, 'CAIAE', 'IPGOC', 'COOC', 'Cotisation ovine', '2020-01-01')")
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_ARTICLE VALUES ('CAIAE','IPGBO','Identification bovine')")
        ' Each reference id matches its tariff id (31, 32). The article rows of type 5 and of
        ' invoice 401 point at these tariffs through CdTarifArticle.
        Db.Execute("INSERT INTO dbo.FAC_REF_ARTICLE (IdReference, CdOrganisme, CdCategorie, LibelleReference) VALUES (31, 'CAIAE', 'IPGBO', 'Base'), (32, 'CAIAE', 'IPGBO', 'CVO')")
        Db.Execute("INSERT INTO dbo.FAC_TARIF_ARTICLE (IdTarifArticle, CdOrganisme, CdCategorie, CdReference, Libelle, MontantUnitHT, DtDebValidite) VALUES " &
                   "(31, 'CAIAE', 'IPGBO', 31, 'Cotisation de base', 40, '2020-01-01'), (32, 'CAIAE', 'IPGBO', 32, 'CVO bovine', 1.5, '2020-01-01')")
        ' The single campagne argument fills every @p0 in the statement, so types 5 and 6 always
        ' share one campaign. Type 5 points at prestation 10 and type 6 at prestation 11.
        Db.Execute("INSERT INTO dbo.FAC_TYPE_COTISATION (IdTypeCotisation, CdOrganisme, CdCampagne, Espece, Libelle, CdPrestation, CdDepartement, CdSousTypeCotisation) VALUES " &
                   "(5, 'CAIAE', @p0, 'BO', 'Bovins', 10, 1042, 'COBO'), (6, 'CAIAE', @p0, 'OC', 'Ovins', 11, 1042, 'COOC')", campagne)
        ' Rank 1 counts a fixed quantity of 1 and rank 2 is counted in CVO_B mode with
        ' QuantiteFixe 0. Type 6 gets no article rows at all.
        Db.Execute("INSERT INTO dbo.FAC_TYPE_COTIS_ARTICLES (CdTypeCotisation, CdTarifArticle, Rang, ModeDecompte, QuantiteFixe) VALUES (5, 31, 1, 'FIXE', 1), (5, 32, 2, 'CVO_B', 0)")
        ' -1 is the value these tests write for a set flag, as they also do for Annule and
        ' EstAutomatique. UbeVache 10 plus UbeAutreBovins 2 gives the 12 CVO units billed on
        ' invoice 401.
        Db.Execute("INSERT INTO dbo.FAC_COMPL_COTISATION (IdComplCotisation, CdOrganisme, CdTypeCotisation, Annee, NumeroTiers, DtCreation, TypeFacture, AvecCvoBovins, UbeVache, UbeAutreBovins) VALUES " &
                   "(7, 'CAIAE', 5, @p0, '67123456', '2023-02-01 08:30', 'F', -1, 10, 2)", campagne)
        ' 40 + 12 × 1.5 = 58 is written as NetHT, NetTTC and ResteAPayer alike, since nothing is
        ' paid yet. The invoice links to prestation 10 and cotisation 7, and its DtCreation equals
        ' the cotisation's.
        Db.Execute("INSERT INTO dbo.FAC_FACTURE (IdFacture, CdOrganisme, Annee, CdPrestation, CdComplCotisation, TypeFacture, Statut, TypeTiers, NumTiers, NetHT, NetTTC, ResteAPayer, DtCreation, UserCreation, DtMiseEnFact, DtLimitePaiement) VALUES " &
                   "(401, 'CAIAE', @p0, 10, 7, 'F', 'EF', 1, '67123456', 58, 58, 58, '2023-02-01 08:30', 'facturation', '2023-03-05', '2023-05-05')", campagne)
        ' On the second line, NombreElement 12 × MontantUnitBrutHT 1.5 gives NetHT 18. NetTTC
        ' equals NetHT on both lines.
        Db.Execute("INSERT INTO dbo.FAC_ARTICLE (CdFacture, CdTarifArticle, Rang, Libelle, NombreElement, MontantUnitBrutHT, NetHT, NetTTC) VALUES " &
                   "(401, 31, 1, 'Cotisation de base', 1, 40, 40, 40), (401, 32, 2, 'CVO bovine', 12, 1.5, 18, 18)")
        ' The tests of treatment 22 leave this flag off, yet still expect a CIE_BOV prestation on
        ' the new bovine type. The tests of treatments 24 and 25 set it and expect the new bovine
        ' type to use prestation 12.
        If avecPrestationsCie Then
            Db.Execute("INSERT INTO dbo.FAC_PRESTATIONS (IdPrestation, CdOrganisme, CdCategorie, CodePrestation, LibellePrestation, DtDebValidite) VALUES " &
                       "(12, 'CAIAE', 'IPGBO', 'CIE_BOV', 'Cotisation CIE Bovine', '2023-01-01'), (13, 'CAIAE', 'IPGOC', 'CIE_OC', 'Cotisation CIE Ovine/Caprine', '2023-01-01')")
        End If
        ' In PostgreSQL, explicit ids do not advance serial sequences, so each sequence is moved
        ' past the fixed ids written above. Setting 500 makes the next generated invoice id 501,
        ' and 50 makes the next cotisation, type and prestation ids 51, so rows the treatments
        ' insert cannot collide with 401, 7, 5–6 or 10–13.
        Db.Execute("SELECT setval(pg_get_serial_sequence('dbo.fac_facture', 'idfacture'), 500)")
        Db.Execute("SELECT setval(pg_get_serial_sequence('dbo.fac_compl_cotisation', 'idcomplcotisation'), 50)")
        Db.Execute("SELECT setval(pg_get_serial_sequence('dbo.fac_type_cotisation', 'idtypecotisation'), 50)")
        Db.Execute("SELECT setval(pg_get_serial_sequence('dbo.fac_prestations', 'idprestation'), 50)")
    End Sub

    ''' <summary>An invoice of the organisme, written straight to the database.</summary>
    Public Shared Sub Facture(id As Integer, organisme As String, type As String, statut As String, ttc As Decimal, paye As Decimal,
                              Optional miseEnFacturation As String = Nothing, Optional annee As String = "24")
        ' ttc fills both NetHT and NetTTC, and paye fills TotalPaye, so ResteAPayer is ttc − paye:
        ' Facture(301, …, 60, 60, …) leaves 0 to pay. NbPaiements starts at 0 whatever paye is, so
        ' tests that add payments set it themselves. A Nothing date becomes DBNull, leaving
        ' DtMiseEnFact NULL. annee is bound last as @p7 but fills the third column. CdPrestation
        ' and CdComplCotisation stay unset; tests that need them set them with an UPDATE.
        Db.Execute("INSERT INTO dbo.FAC_FACTURE (IdFacture, CdOrganisme, Annee, TypeFacture, Statut, TypeTiers, NumTiers, NetHT, NetTTC, TotalPaye, ResteAPayer, NbPaiements, DtCreation, UserCreation, DtMiseEnFact) " &
                   "VALUES (@p0, @p1, @p7, @p2, @p3, 1, '67123456', @p4, @p4, @p5, @p4 - @p5, 0, '2024-01-10', 'facturation', CAST(@p6 AS date))",
                   id, organisme, type, statut, ttc, paye, If(miseEnFacturation, CObj(DBNull.Value)), annee)
        ' This writes one article at rank 1 carrying the whole amount, with no tariff and a count
        ' of 1. Treatment 6 rewrites the tariff and count afterwards.
        Db.Execute("INSERT INTO dbo.FAC_ARTICLE (CdFacture, Rang, Libelle, NombreElement, MontantUnitBrutHT, NetHT, NetTTC) VALUES (@p0, 1, 'Prestation', 1, @p1, @p1, @p1)", id, ttc)
    End Sub

    ''' <summary>DiversTraitements opened as the start opens it, with that treatment run; the last message shown.</summary>
    Public Shared Function Traiter(numero As Integer, Optional reponse As UserMessageResponse = UserMessageResponse.Yes) As String
        ' The Using block disposes the form only after LastMessage has been read, so every call
        ' works on a freshly opened DiversTraitements.
        Using f = Ui.Open("DiversTraitements")
            ' AutoResponse is set before the run, so every question the treatment asks is answered
            ' with reponse. Yes is the default; No is used to check that a refused run changes
            ' nothing.
            UserMessage.AutoResponse = reponse
            ' The number selected in cmbTypeExtraction decides which treatment the start button
            ' runs.
            Ui.Find(Of GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox)(f, "cmbTypeExtraction").SelectedValue = numero
            Ui.Find(Of Button)(f, "Btn_LanceTraitement").PerformClick()
            ' DoEvents lets queued window messages be handled before the last message is read.
            Application.DoEvents()
            Return UserMessage.LastMessage
        End Using
    End Function

End Class

''' <summary>DiversTraitements: the numbered treatments.</summary>
Public Class DiversTraitementsTests

    ''' <summary>
    ''' xUnit creates a new instance for each Fact, so the database is reset before every test.
    ''' </summary>
    Public Sub New()
        Db.Reset()
    End Sub

    Private Shared Function Valeur(sql As String, ParamArray values As Object()) As Object
        Return Db.Scalar(sql, values)
    End Function

    <Fact>
    Public Sub Treatment2BillsTheInvoicesOfValidatedRequestsAndPaysDirectDebitsEveryYear()
        ' Request 1 is for year '23' with type P, validated 2023-03-15. Request 2 is for year '24'
        ' with type F, validated 2024-03-31.
        Db.Execute("INSERT INTO dbo.FAC_DEMANDE_FACTURATION (IdDemFact, CdOrganisme, Annee, NumeroOrdre, TypeFacture, DtCreation, DtValidation) VALUES " &
                   "(1, 'EDE67', '23', 1, 'P', '2023-03-01', '2023-03-15'), (2, 'EDE67', '24', 1, 'F', '2024-03-01', '2024-03-31')")
        Maintenance.Facture(301, "EDE67", "P", "AT", 60, 0, annee:="23")
        Maintenance.Facture(302, "EDE67", "F", "AT", 30, 0)
        ' This links invoice 301 to request 1 and invoice 302 to request 2, so the treatment
        ' handles requests of two different years.
        Db.Execute("UPDATE dbo.FAC_FACTURE SET CdDemandeFact = CASE IdFacture WHEN 301 THEN 1 ELSE 2 END")

        ' Each invoice takes its request's validation date as DtMiseEnFact and gets a deadline one
        ' month later. For example, 2023-03-15 gives 2023-04-15, and 2024-03-31 gives 2024-04-30,
        ' the end of the shorter month.
        Dim message = Maintenance.Traiter(2)

        Assert.Contains("a corrigé 2 factures", message)
        Assert.Equal(#3/15/2023#, Valeur("SELECT DtMiseEnFact FROM dbo.FAC_FACTURE WHERE IdFacture = 301"))
        Assert.Equal(#4/15/2023#, Valeur("SELECT DtLimitePaiement FROM dbo.FAC_FACTURE WHERE IdFacture = 301"))
        ' Only the P invoice is paid automatically. One automatic payment of type P for 60 moves
        ' it to PA with 60 paid, 1 payment and 0 left.
        Assert.Equal("PA", Valeur("SELECT Statut FROM dbo.FAC_FACTURE WHERE IdFacture = 301"))
        Assert.Equal(60D, CDec(Valeur("SELECT MontantPaye FROM dbo.FAC_PAIEMENT WHERE CdFacture = 301 AND EstAutomatique = -1 AND CdTypePaiement = 'P'")))
        Assert.Equal("60.00 1 0.00", Valeur("SELECT TotalPaye || ' ' || NbPaiements || ' ' || ResteAPayer FROM dbo.FAC_FACTURE WHERE IdFacture = 301"))
        ' The F invoice gets its deadline but stays EF, with no payment row created.
        Assert.Equal(#4/30/2024#, Valeur("SELECT DtLimitePaiement FROM dbo.FAC_FACTURE WHERE IdFacture = 302"))
        Assert.Equal("EF", Valeur("SELECT Statut FROM dbo.FAC_FACTURE WHERE IdFacture = 302"))
        Assert.Equal(0L, Valeur("SELECT COUNT(*) FROM dbo.FAC_PAIEMENT WHERE CdFacture = 302"))
    End Sub

    <Fact>
    Public Sub Treatment3OnlySaysItIsDisabled()
        ' Treatment 3 does nothing but return its disabled message.
        Assert.Contains("désactivé le 09/01/2009", Maintenance.Traiter(3))
    End Sub

    <Fact>
    Public Sub DateGuardedTreatmentRefusesAndChangesNothing()
        ' The mandate starts in 2099 so that any write to it would be visible.
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_PRESTATION VALUES ('CARAE','IDEN','Identification',0,NULL)")
        Db.Execute("INSERT INTO dbo.FAC_ADH_PREL_AUTO (CdOrganisme, CdCategoriePrestation, TypeTiers, NumTiers, DtDebutAutorisation) VALUES ('CARAE', 'IDEN', 1, '67123456', '2099-01-01')")
        ' Treatment 9 refuses with its date message, and the unchanged 2099-01-01 shows nothing
        ' was written.
        Assert.Contains("désactivé après le 09/02/2012", Maintenance.Traiter(9))
        Assert.Equal(#1/1/2099#, Valeur("SELECT DtDebutAutorisation FROM dbo.FAC_ADH_PREL_AUTO"))
    End Sub

    <Fact>
    Public Sub Treatment5DropsTheDefaultPaymentsOfDirectDebitsAndSetsTheDeadline()
        ' Invoice 301 is type P, fully paid by an automatic payment. Invoice 302 is type F, paid
        ' by a manual payment of type C.
        Maintenance.Facture(301, "CARAE", "P", "PA", 60, 60, "2009-12-31")
        Maintenance.Facture(302, "CARAE", "F", "PA", 30, 30, "2024-01-15")
        Db.Execute("INSERT INTO dbo.FAC_PAIEMENT (CdFacture, DtPaiement, MontantPaye, CdTypePaiement, EstAutomatique) VALUES (301, '2010-01-05', 60, 'P', -1), (302, '2024-01-20', 30, 'C', 0)")
        ' Facture writes NbPaiements 0, so both invoices are set to the single payment each one
        ' now has.
        Db.Execute("UPDATE dbo.FAC_FACTURE SET NbPaiements = 1")

        ' Both invoices count as updated, though they are changed in different ways.
        Assert.Contains("mise à jour 2 factures", Maintenance.Traiter(5))

        ' The automatic payment of the P invoice is deleted, so it goes back to EF with the full
        ' 60 left. Its deadline is two months after DtMiseEnFact: 2009-12-31 gives 2010-02-28.
        Assert.Equal(0L, Valeur("SELECT COUNT(*) FROM dbo.FAC_PAIEMENT WHERE CdFacture = 301"))
        Assert.Equal("EF", Valeur("SELECT Statut FROM dbo.FAC_FACTURE WHERE IdFacture = 301"))
        Assert.Equal(60D, CDec(Valeur("SELECT ResteAPayer FROM dbo.FAC_FACTURE WHERE IdFacture = 301")))
        Assert.Equal(#2/28/2010#, Valeur("SELECT DtLimitePaiement FROM dbo.FAC_FACTURE WHERE IdFacture = 301"))
        ' The manual payment of the F invoice is kept. The same deadline rule still applies:
        ' 2024-01-15 gives 2024-03-15.
        Assert.Equal(1L, Valeur("SELECT COUNT(*) FROM dbo.FAC_PAIEMENT WHERE CdFacture = 302"))
        Assert.Equal(#3/15/2024#, Valeur("SELECT DtLimitePaiement FROM dbo.FAC_FACTURE WHERE IdFacture = 302"))
    End Sub

    <Fact>
    Public Sub Treatment7ComputesTheIbanOfEveryValidMandate()
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_PRESTATION VALUES ('CARAE','IDEN','Identification',0,NULL)")
        ' The two mandates differ by account, key and Bic; the second one has a NULL Bic.
        Db.Execute("INSERT INTO dbo.FAC_ADH_PREL_AUTO (CdOrganisme, CdCategoriePrestation, TypeTiers, NumTiers, NumDetenteur, DtDebutAutorisation, CodeBanque, CodeGuichet, NumCompte, CleRib, NomBanque, Bic) " &
                   "VALUES ('CARAE', 'IDEN', 2, '67123456', '67123456', '2024-01-01', '30004', '00823', '00010001234', '75', 'BANQUE', 'AGRIFRPP'), " &
                   "('CARAE', 'IDEN', 2, '67000002', '67000002', '2024-01-01', '30004', '00823', '00010009999', '67', 'BANQUE', NULL)")

        ' Both mandates are read but only one is updated. The second keeps a NULL Iban.
        Assert.Contains("mis à jour 1 autorisations sur 2", Maintenance.Traiter(7))

        ' The expected value is FR and 76 followed by the bank, branch, account and key fields in
        ' that order: 30004, 00823, 00010001234, 75.
        Assert.Equal("FR7630004008230001000123475", Valeur("SELECT Iban FROM dbo.FAC_ADH_PREL_AUTO WHERE NumTiers = '67123456'"))
        Assert.Equal(DBNull.Value, Valeur("SELECT Iban FROM dbo.FAC_ADH_PREL_AUTO WHERE NumTiers = '67000002'"))
    End Sub

    <Fact>
    Public Sub Treatment18PutsPaidTransferredDebtsBackToPaid()
        ' Invoice 301 is DT and fully paid, 302 is EF and unpaid, and 303 is DT and unpaid. The
        ' payment below gives 301 a real row for its 50 paid.
        Maintenance.Facture(301, "CAIAE", "F", "DT", 50, 50, "2024-02-01")
        Maintenance.Facture(302, "CAIAE", "F", "EF", 50, 0, "2024-02-01")
        Maintenance.Facture(303, "CAIAE", "F", "DT", 50, 0, "2024-02-01")
        Db.Execute("INSERT INTO dbo.FAC_PAIEMENT (CdFacture, DtPaiement, MontantPaye, CdTypePaiement) VALUES (301, '2024-03-01', 50, 'C')")

        ' Only the two DT invoices are examined. Invoice 301, fully paid, returns to PA; 303 stays
        ' DT; and 302, being EF, is not counted.
        Assert.Contains("1 factures sur 2", Maintenance.Traiter(18))

        Assert.Equal("PA", Valeur("SELECT Statut FROM dbo.FAC_FACTURE WHERE IdFacture = 301"))
        Assert.Equal("DT", Valeur("SELECT Statut FROM dbo.FAC_FACTURE WHERE IdFacture = 303"))
    End Sub

    <Fact>
    Public Sub Treatment23RecomputesTheStatusOfOctagriInvoicesOnly()
        ' Both invoices are AT and unpaid and differ only in type, O against F.
        Maintenance.Facture(301, "CARAE", "O", "AT", 80, 0, "2024-02-01")
        Maintenance.Facture(302, "CARAE", "F", "AT", 80, 0, "2024-02-01")

        ' Only the O invoice is counted: it moves from AT to EF, while the F invoice is left AT.
        Assert.Contains("1 factures sur 1", Maintenance.Traiter(23))

        Assert.Equal("EF", Valeur("SELECT Statut FROM dbo.FAC_FACTURE WHERE IdFacture = 301"))
        Assert.Equal("AT", Valeur("SELECT Statut FROM dbo.FAC_FACTURE WHERE IdFacture = 302"))
    End Sub

    <Fact>
    Public Sub Treatment23AnsweredNoChangesNothing()
        Maintenance.Facture(301, "CARAE", "O", "AT", 80, 0, "2024-02-01")
        ' Answering No leaves the O invoice AT.
        Maintenance.Traiter(23, UserMessageResponse.No)
        Assert.Equal("AT", Valeur("SELECT Statut FROM dbo.FAC_FACTURE WHERE IdFacture = 301"))
    End Sub

    <Fact>
    Public Sub Treatment17WritesTheCvoBilansOfEveryCotisationAndInvoice()
        ' Cotisation 7 and invoice 401 are the only rows with CVO.
        Maintenance.Cotisations("23")

        Dim message = Maintenance.Traiter(17)

        ' This writes one cotisation bilan and one invoice bilan. Cotisation 7 counts 10 + 2 = 12
        ' bovine pieces, and the CVO line of invoice 401 gives 12 × 1.5 = 18 HT.
        Assert.Contains("1 cotisations sur 1", message)
        Assert.Contains("1 factures sur 1", message)
        Assert.Equal(12D, CDec(Valeur("SELECT BovinNbPieces FROM dbo.FAC_BILAN_CVO WHERE CdComplCotisation = 7")))
        Assert.Equal(18D, CDec(Valeur("SELECT BovinHT FROM dbo.FAC_BILAN_CVO WHERE CdFacture = 401")))
    End Sub

    <Fact>
    Public Sub Treatment16RecomputesTheExistingBilans()
        Maintenance.Cotisations("23")
        ' Slip 21 holds a 10 € payment of invoice 401.
        Db.Execute("INSERT INTO dbo.FAC_BORDEREAU (IdBordereau, CdOrganisme, AnneeCompta, NumeroOrdre, TypeBordereau) VALUES (21, 'CAIAE', '23', 1, 'C')")
        Db.Execute("INSERT INTO dbo.FAC_PAIEMENT (CdFacture, DtPaiement, MontantPaye, CdTypePaiement, CdBordereau) VALUES (401, '2023-04-01', 10, 'C', 21)")
        ' Both existing bilans start with stale values of 3 pieces and 4.5 HT.
        Db.Execute("INSERT INTO dbo.FAC_BILAN_CVO (CdFacture, BovinNbPieces, BovinHT) VALUES (401, 3, 4.5)")
        Db.Execute("INSERT INTO dbo.FAC_BILAN_CVO (CdBordereau, BovinNbPieces, BovinHT) VALUES (21, 3, 4.5)")

        ' Both bilans are updated in place, so there are still 2 rows. The invoice bilan gets 18
        ' HT. The slip bilan gets 12 pieces, the whole CVO of invoice 401 rather than a share of
        ' the 10 € paid. DtMaj is also set.
        Dim message = Maintenance.Traiter(16)

        Assert.Contains("1 factures sur 1", message)
        Assert.Contains("1 bordereau sur 1", message)
        Assert.Equal(2L, Valeur("SELECT COUNT(*) FROM dbo.FAC_BILAN_CVO"))
        Assert.Equal(18D, CDec(Valeur("SELECT BovinHT FROM dbo.FAC_BILAN_CVO WHERE CdFacture = 401")))
        Assert.Equal(12D, CDec(Valeur("SELECT BovinNbPieces FROM dbo.FAC_BILAN_CVO WHERE CdBordereau = 21")))
        Assert.NotNull(Valeur("SELECT DtMaj FROM dbo.FAC_BILAN_CVO WHERE CdFacture = 401"))
    End Sub

    <Fact>
    Public Sub Treatment6WritesTheCvoBilansOfTheCraelCotisationsAndSlips()
        ' CRAEL gets a single CVO tariff, 41, at 1.5. Types 8 ('09') and 9 ('10') each count it in
        ' CVO_B mode.
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_ARTICLE VALUES ('CRAEL','IPGBO','Identification bovine')")
        Db.Execute("INSERT INTO dbo.FAC_REF_ARTICLE (IdReference, CdOrganisme, CdCategorie, LibelleReference) VALUES (41, 'CRAEL', 'IPGBO', 'CVO')")
        Db.Execute("INSERT INTO dbo.FAC_TARIF_ARTICLE (IdTarifArticle, CdOrganisme, CdCategorie, CdReference, Libelle, MontantUnitHT, DtDebValidite) VALUES (41, 'CRAEL', 'IPGBO', 41, 'CVO bovine', 1.5, '2009-01-01')")
        Db.Execute("INSERT INTO dbo.FAC_TYPE_COTISATION (IdTypeCotisation, CdOrganisme, CdCampagne, Espece, Libelle) VALUES (8, 'CRAEL', '09', 'BO', 'Bovins 2009'), (9, 'CRAEL', '10', 'BO', 'Bovins 2010')")
        Db.Execute("INSERT INTO dbo.FAC_TYPE_COTIS_ARTICLES (CdTypeCotisation, CdTarifArticle, ModeDecompte) VALUES (8, 41, 'CVO_B'), (9, 41, 'CVO_B')")
        ' Cotisation 11 has 10 UBE and cotisation 12 has 4 UBE, both with CVO set.
        Db.Execute("INSERT INTO dbo.FAC_COMPL_COTISATION (IdComplCotisation, CdOrganisme, CdTypeCotisation, Annee, NumeroTiers, DtCreation, AvecCvoBovins, UbeVache) VALUES " &
                   "(11, 'CRAEL', 8, '09', '67123456', '2009-02-01', -1, 10), (12, 'CRAEL', 9, '10', '67123456', '2010-02-01', -1, 4)")
        Maintenance.Facture(411, "CRAEL", "F", "EF", 15, 0, "2009-03-01", "09")
        Maintenance.Facture(412, "CRAEL", "F", "EF", 6, 0, "2010-03-01", "10")
        ' IdFacture − 400 links invoice 411 to cotisation 11 and invoice 412 to cotisation 12.
        Db.Execute("UPDATE dbo.FAC_FACTURE SET CdComplCotisation = IdFacture - 400")
        ' Each article count is NetHT / 1.5: 15 / 1.5 = 10 and 6 / 1.5 = 4, which matches each
        ' cotisation's UBE.
        Db.Execute("UPDATE dbo.FAC_ARTICLE SET CdTarifArticle = 41, NombreElement = NetHT / 1.5")
        Db.Execute("INSERT INTO dbo.FAC_BORDEREAU (IdBordereau, CdOrganisme, AnneeCompta, NumeroOrdre, TypeBordereau) VALUES (21, 'CRAEL', '09', 1, 'C')")
        ' Slip 21 carries the full 15 € payment of invoice 411.
        Db.Execute("INSERT INTO dbo.FAC_PAIEMENT (CdFacture, DtPaiement, MontantPaye, CdTypePaiement, CdBordereau) VALUES (411, '2009-04-01', 15, 'C', 21)")
        Db.Execute("INSERT INTO dbo.FAC_BORDEREAU_ATM (IdBordereauAtm, CdOrganisme, AnneeCompta, NumeroOrdre) VALUES (31, 'CRAEL', '10', 1)")
        ' ATM reversal 31 carries invoice 412.
        Db.Execute("UPDATE dbo.FAC_FACTURE SET CdBordereauATM = 31 WHERE IdFacture = 412")

        ' The expected message counts 2 cotisation bilans and 2 invoice bilans, 1 slip and 1 ATM
        ' reversal. Slip 21 gets the 15 HT of invoice 411, and reversal 31 gets the 4 pieces of
        ' invoice 412.
        Dim message = Maintenance.Traiter(6)

        Assert.Contains("2 bilans C.V.O et 2 bilans C.V.O (Facture) sur un total de 2 cotisations", message)
        Assert.Contains("1 bilans C.V.O sur un total de 1 bordereaux", message)
        Assert.Contains("1 bilans C.V.O sur un total de 1 reversements ATM", message)
        Assert.Equal(10D, CDec(Valeur("SELECT BovinNbPieces FROM dbo.FAC_BILAN_CVO WHERE CdComplCotisation = 11")))
        Assert.Equal(15D, CDec(Valeur("SELECT BovinHT FROM dbo.FAC_BILAN_CVO WHERE CdBordereau = 21")))
        Assert.Equal(4D, CDec(Valeur("SELECT BovinNbPieces FROM dbo.FAC_BILAN_CVO WHERE CdBordereauATM = 31")))
    End Sub

    <Fact>
    Public Sub Treatment8RecountsEveryValidSlip()
        Maintenance.Facture(301, "CARAE", "F", "PA", 50, 50, "2024-02-01")
        ' Slip 21 has type C; slip 22 has a NULL TypeBordereau.
        Db.Execute("INSERT INTO dbo.FAC_BORDEREAU (IdBordereau, CdOrganisme, AnneeCompta, NumeroOrdre, TypeBordereau) VALUES (21, 'CARAE', '24', 1, 'C'), (22, 'CARAE', '24', 2, NULL)")
        ' Slip 21 gets payments of 20 + 30. Slip 22 gets one payment of 5.
        Db.Execute("INSERT INTO dbo.FAC_PAIEMENT (CdFacture, DtPaiement, MontantPaye, CdTypePaiement, CdBordereau) VALUES (301, '2024-03-01', 20, 'C', 21), (301, '2024-03-02', 30, 'C', 21), (301, '2024-03-03', 5, 'C', 22)")

        ' Both slips are read and one is updated. Slip 21 gets 2 payments totalling 50. Slip 22
        ' keeps 0 payments despite its 5 € payment.
        Assert.Contains("mis à jour 1 bordereaux sur 2", Maintenance.Traiter(8))

        Assert.Equal(2, CInt(Valeur("SELECT NbPaiements FROM dbo.FAC_BORDEREAU WHERE IdBordereau = 21")))
        Assert.Equal(50D, CDec(Valeur("SELECT Total FROM dbo.FAC_BORDEREAU WHERE IdBordereau = 21")))
        Assert.Equal(0, CInt(Valeur("SELECT NbPaiements FROM dbo.FAC_BORDEREAU WHERE IdBordereau = 22")))
    End Sub

    <Fact>
    Public Sub Treatment22SplitsTheCieCvoOffTheCotisations()
        Maintenance.Cotisations("23")

        ' A 'Bovins (CIE)' type is created with a CIE_BOV prestation, even though no CIE
        ' prestation was written beforehand. Type 5 loses its CVO_B article.
        Assert.Contains("terminé avec succès", Maintenance.Traiter(22))

        Dim typeCie = CInt(Valeur("SELECT IdTypeCotisation FROM dbo.FAC_TYPE_COTISATION WHERE Libelle = 'Bovins (CIE)'"))
        Assert.Equal("CIE_BOV", Valeur("SELECT p.CodePrestation FROM dbo.FAC_TYPE_COTISATION t JOIN dbo.FAC_PRESTATIONS p ON p.IdPrestation = t.CdPrestation WHERE t.IdTypeCotisation = @p0", typeCie))
        Assert.Equal(0L, Valeur("SELECT COUNT(*) FROM dbo.FAC_TYPE_COTIS_ARTICLES WHERE CdTypeCotisation = 5 AND ModeDecompte = 'CVO_B'"))
        ' Invoice 401 is cut to its 40 € base fee, and the 18 € CVO moves to a new invoice on the
        ' new cotisation.
        Dim cotCie = CInt(Valeur("SELECT IdComplCotisation FROM dbo.FAC_COMPL_COTISATION WHERE CdTypeCotisation = @p0", typeCie))
        Assert.Equal(40D, CDec(Valeur("SELECT NetHT FROM dbo.FAC_FACTURE WHERE IdFacture = 401")))
        Assert.Equal(18D, CDec(Valeur("SELECT NetHT FROM dbo.FAC_FACTURE WHERE CdComplCotisation = @p0", cotCie)))
        ' The new invoice keeps the DtMiseEnFact of invoice 401, and the new cotisation keeps the
        ' DtCreation of cotisation 7.
        Assert.Equal(#3/5/2023#, Valeur("SELECT DtMiseEnFact FROM dbo.FAC_FACTURE WHERE CdComplCotisation = @p0", cotCie))
        Assert.Equal(#2/1/2023 8:30#, Valeur("SELECT DtCreation FROM dbo.FAC_COMPL_COTISATION WHERE IdComplCotisation = @p0", cotCie))
        ' Link group 1 holds two rows, and four SPLIT_CIE maintenance records are written.
        Assert.Equal(2L, Valeur("SELECT COUNT(*) FROM dbo.FAC_LIAISON_COTISATION WHERE IdGroupe = 1"))
        Assert.Equal(4L, Valeur("SELECT COUNT(*) FROM dbo.FAC_MAINTENANCE WHERE TypeOperation = 'SPLIT_CIE'"))
    End Sub

    <Fact>
    Public Sub Treatment22CancelsTheCieInvoiceOfACancelledInvoice()
        Maintenance.Cotisations("23")
        ' Invoice 401 is cancelled before the split, with a user and a reason.
        Db.Execute("UPDATE dbo.FAC_FACTURE SET Annule = -1, Statut = 'AN', DtAnnulation = '2023-06-01', UserAnnulation = 'compta', MotifAnnulation = 'Doublon' WHERE IdFacture = 401")

        Maintenance.Traiter(22)

        ' The CIE invoice is the only one whose cotisation is not of type 5.
        Dim cie = CInt(Valeur("SELECT f.IdFacture FROM dbo.FAC_FACTURE f JOIN dbo.FAC_COMPL_COTISATION c ON c.IdComplCotisation = f.CdComplCotisation WHERE c.CdTypeCotisation <> 5"))
        ' The CIE invoice inherits the cancellation flag and reason. Invoice 401 keeps AN and its
        ' user, and is still cut to 40.
        Assert.Equal(-1, CInt(Valeur("SELECT Annule FROM dbo.FAC_FACTURE WHERE IdFacture = @p0", cie)))
        Assert.Equal("Doublon", Valeur("SELECT MotifAnnulation FROM dbo.FAC_FACTURE WHERE IdFacture = @p0", cie))
        Assert.Equal("AN", Valeur("SELECT Statut FROM dbo.FAC_FACTURE WHERE IdFacture = 401"))
        Assert.Equal("compta", Valeur("SELECT UserAnnulation FROM dbo.FAC_FACTURE WHERE IdFacture = 401"))
        Assert.Equal(40D, CDec(Valeur("SELECT NetHT FROM dbo.FAC_FACTURE WHERE IdFacture = 401")))
    End Sub

    <Fact>
    Public Sub Treatment22RunAgainSkipsTheTypesAlreadySplit()
        Maintenance.Cotisations("23")
        Maintenance.Traiter(22)
        ' The second run finds the type already split, so there is still one CIE type and there
        ' are still two cotisations.
        Maintenance.Traiter(22)
        Assert.Equal(1L, Valeur("SELECT COUNT(*) FROM dbo.FAC_TYPE_COTISATION WHERE Libelle = 'Bovins (CIE)'"))
        Assert.Equal(2L, Valeur("SELECT COUNT(*) FROM dbo.FAC_COMPL_COTISATION"))
    End Sub

    <Fact>
    Public Sub Treatment24SplitsThe2024CotisationsIntoTheirBillingRequest()
        ' Prestations 12 and 13 exist here, so the split must reuse them.
        Maintenance.Cotisations("24", avecPrestationsCie:=True)

        ' Request 3 holds a single validated invoice of 58 TTC.
        Db.Execute("INSERT INTO dbo.FAC_DEMANDE_FACTURATION (IdDemFact, CdOrganisme, Annee, NumeroOrdre, TypeFacture, DtCreation, DtValidation, NbFactures, TotalTTC) VALUES (3, 'CAIAE', '24', 1, 'F', '2024-03-01', '2024-03-05', 1, 58)")
        Db.Execute("UPDATE dbo.FAC_FACTURE SET CdDemandeFact = 3 WHERE IdFacture = 401")
        ' The article key is checked on the CIE invoice after the split.
        Db.Execute("UPDATE dbo.FAC_ARTICLE SET OctagriCleRdo = 'RDO-9' WHERE CdFacture = 401")

        ' The new bovine type takes prestation 12. The CIE invoice of 18 joins request 3, and its
        ' article key gets '_CVO' appended. The request then counts 2 invoices, and its total
        ' stays 58 = 40 + 18.
        Assert.Contains("avec succ", Maintenance.Traiter(24))

        Assert.Equal(12, CInt(Valeur("SELECT CdPrestation FROM dbo.FAC_TYPE_COTISATION WHERE Libelle = 'Bovins (CIE)'")))
        Assert.Equal(40D, CDec(Valeur("SELECT NetHT FROM dbo.FAC_FACTURE WHERE IdFacture = 401")))
        Dim cie = CInt(Valeur("SELECT f.IdFacture FROM dbo.FAC_FACTURE f JOIN dbo.FAC_COMPL_COTISATION c ON c.IdComplCotisation = f.CdComplCotisation WHERE c.CdTypeCotisation <> 5"))
        Assert.Equal(18D, CDec(Valeur("SELECT NetHT FROM dbo.FAC_FACTURE WHERE IdFacture = @p0", cie)))
        Assert.Equal(3, CInt(Valeur("SELECT CdDemandeFact FROM dbo.FAC_FACTURE WHERE IdFacture = @p0", cie)))
        Assert.Equal("RDO-9_CVO", Valeur("SELECT OctagriCleRdo FROM dbo.FAC_ARTICLE WHERE CdFacture = @p0", cie))
        Assert.Equal(2, CInt(Valeur("SELECT NbFactures FROM dbo.FAC_DEMANDE_FACTURATION WHERE IdDemFact = 3")))
        Assert.Equal(58D, CDec(Valeur("SELECT TotalTTC FROM dbo.FAC_DEMANDE_FACTURATION WHERE IdDemFact = 3")))
    End Sub

    <Fact>
    Public Sub Treatment24SplitsACotisationBilledForItsCvoOnly()
        Maintenance.Cotisations("24", avecPrestationsCie:=True)
        ' This removes the base fee from both type 5 and invoice 401, leaving only the CVO line of
        ' 18.
        Db.Execute("DELETE FROM dbo.FAC_TYPE_COTIS_ARTICLES WHERE CdTarifArticle = 31")
        Db.Execute("DELETE FROM dbo.FAC_ARTICLE WHERE CdTarifArticle = 31")

        ' After the split, invoice 401 has no article left, and the CIE invoice carries the 18.
        Assert.Contains("avec succ", Maintenance.Traiter(24))

        Assert.Equal(0L, Valeur("SELECT COUNT(*) FROM dbo.FAC_ARTICLE WHERE CdFacture = 401"))
        Dim cie = CInt(Valeur("SELECT f.IdFacture FROM dbo.FAC_FACTURE f JOIN dbo.FAC_COMPL_COTISATION c ON c.IdComplCotisation = f.CdComplCotisation WHERE c.CdTypeCotisation <> 5"))
        Assert.Equal(18D, CDec(Valeur("SELECT NetHT FROM dbo.FAC_FACTURE WHERE IdFacture = @p0", cie)))
    End Sub

    <Fact>
    Public Sub Treatment25KeepsNoCieCotisationWithoutCvo()
        Maintenance.Cotisations("25", avecPrestationsCie:=True)
        ' This leaves a cotisation without CVO and an invoice billing only the 40 € base fee.
        Db.Execute("UPDATE dbo.FAC_COMPL_COTISATION SET AvecCvoBovins = 0")
        Db.Execute("DELETE FROM dbo.FAC_ARTICLE WHERE CdTarifArticle = 32")

        ' The CIE type is still created, but no cotisation, invoice or link is added. The counts
        ' therefore stay 1, 1, 1 and 0.
        Assert.Contains("avec succ", Maintenance.Traiter(25))

        Assert.Equal(1L, Valeur("SELECT COUNT(*) FROM dbo.FAC_TYPE_COTISATION WHERE Libelle = 'Bovins (CIE)'"))
        Assert.Equal(1L, Valeur("SELECT COUNT(*) FROM dbo.FAC_COMPL_COTISATION"))
        Assert.Equal(1L, Valeur("SELECT COUNT(*) FROM dbo.FAC_FACTURE"))
        Assert.Equal(0L, Valeur("SELECT COUNT(*) FROM dbo.FAC_LIAISON_COTISATION"))
    End Sub

    <Fact>
    Public Sub Treatment22WithoutTheOvineTypeRollsEverythingBack()
        Maintenance.Cotisations("23")
        ' Without the ovine type 6, the run ends in the rollback message.
        Db.Execute("DELETE FROM dbo.FAC_TYPE_COTISATION WHERE IdTypeCotisation = 6")

        ' Nothing is kept: no CIE type exists, invoice 401 is still 58, and no maintenance record
        ' is written.
        Assert.Contains("annulation de ce traitement", Maintenance.Traiter(22))

        Assert.Equal(0L, Valeur("SELECT COUNT(*) FROM dbo.FAC_TYPE_COTISATION WHERE Libelle LIKE '%(CIE)'"))
        Assert.Equal(58D, CDec(Valeur("SELECT NetHT FROM dbo.FAC_FACTURE WHERE IdFacture = 401")))
        Assert.Equal(0L, Valeur("SELECT COUNT(*) FROM dbo.FAC_MAINTENANCE"))
    End Sub

End Class

''' <summary>FactRecalculStatut: invoices of an organisme, year and prestation recalculated and saved.</summary>
Public Class FactRecalculStatutTests
    Implements IDisposable

    ''' <summary>
    ''' The form stays open for the whole test and is disposed in Dispose, which xUnit calls after
    ''' each test.
    ''' </summary>
    Private ReadOnly _Form As Form

    ''' <summary>CARAE prestations 1 and 2; invoices 501 (2024, prestation 1), 502 (2024, prestation 2), 503 (2023, prestation 1), all billed and unpaid but still marked to bill.</summary>
    Public Sub New()
        Db.Reset()
        Db.Execute("INSERT INTO dbo.FAC_CATEGORIE_PRESTATION VALUES ('CARAE','IDEN','Identification',0,NULL)")
        Db.Execute("INSERT INTO dbo.FAC_PRESTATIONS (IdPrestation, CdOrganisme, CdCategorie, CodePrestation, LibellePrestation, DtDebValidite) VALUES " &
                   "(1, 'CARAE', 'IDEN', 'BOUC', 'Bouclage', '2020-01-01'), (2, 'CARAE', 'IDEN', 'VISI', 'Visite', '2020-01-01')")
        Maintenance.Facture(501, "CARAE", "F", "AT", 50, 0, "2024-02-01")
        Maintenance.Facture(502, "CARAE", "F", "AT", 50, 0, "2024-02-01")
        Maintenance.Facture(503, "CARAE", "F", "AT", 50, 0, "2023-02-01", "23")
        ' Invoice 502 gets prestation 2; invoices 501 and 503 get prestation 1. Invoice 503 alone
        ' belongs to 2023.
        Db.Execute("UPDATE dbo.FAC_FACTURE SET CdPrestation = CASE IdFacture WHEN 502 THEN 2 ELSE 1 END")
        _Form = Ui.Open("FactRecalculStatut")
        ' Selecting CARAE comes before any year or prestation is chosen. DoEvents lets the form
        ' react to the choice.
        Ui.Find(Of Lordaren.Winforms.KryptonToolkit.Controls.OrganismeSelector)(_Form, "ctl_Organisme").Organisme = Lordaren.InterServices.Objets.Organisme.GetOrganisme("CARAE")
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Form.Dispose()
    End Sub

    ''' <summary>
    ''' A prestation of Nothing selects radTout; any value selects radPrestation and that
    ''' prestation.
    ''' </summary>
    Private Sub Choisir(annee As GallaTor.TimeDateHelpers.Annee, prestation As Integer?)
        Ui.Find(Of GallaTor.Winforms.KryptonToolkit.Controls.AnneeSelector)(_Form, "ctlAnnee").Annee = annee
        If prestation.HasValue Then
            Ui.Find(Of RadioButton)(_Form, "radPrestation").Checked = True
            Ui.Find(Of GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox)(_Form, "cmbTypePrestation").SelectedValue = prestation.Value
        Else
            Ui.Find(Of RadioButton)(_Form, "radTout").Checked = True
        End If
        ' The load click is what refreshes the count in the status and the state of the start
        ' button. The tests read both after it.
        Ui.Find(Of Button)(_Form, "btnLoadFactures").PerformClick()
        Application.DoEvents()
    End Sub

    Private Sub Lancer()
        Ui.Find(Of Button)(_Form, "Btn_LanceTraitement").PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The status comes back as an Object, compared directly with the expected code.
    ''' </summary>
    Private Shared Function Statut(id As Integer) As Object
        Return Db.Scalar("SELECT Statut FROM dbo.FAC_FACTURE WHERE IdFacture = @p0", id)
    End Function

    <Fact>
    Public Sub InvoicesOfOnePrestationAndYearAreRecalculatedAndSaved()
        ' For 2024 and prestation 1, only invoice 501 matches.
        Choisir(New GallaTor.TimeDateHelpers.Annee(2024), 1)
        Assert.Contains("Nb factures à traiter : 1", Ui.Status(_Form))
        Assert.True(Ui.Find(Of Button)(_Form, "Btn_LanceTraitement").Enabled)

        Lancer()

        ' Invoice 501 moves from AT to EF. Invoice 502, with another prestation, and invoice 503,
        ' from another year, are untouched.
        Assert.Equal("EF", Statut(501))
        Assert.Equal("AT", Statut(502))
        Assert.Equal("AT", Statut(503))
        Assert.Contains("terminée correctement", GallaTor.UI.Core.UserMessage.LastMessage)
    End Sub

    <Fact>
    Public Sub AllPrestationsTakesEveryInvoiceOfTheOrganismeForTheYear()
        ' For all prestations in 2024, invoices 501 and 502 match; invoice 503 from 2023 stays AT.
        Choisir(New GallaTor.TimeDateHelpers.Annee(2024), Nothing)
        Assert.Contains("Nb factures à traiter : 2", Ui.Status(_Form))

        Lancer()

        Assert.Equal("EF", Statut(501))
        Assert.Equal("EF", Statut(502))
        Assert.Equal("AT", Statut(503))
    End Sub

    <Fact>
    Public Sub ACancelledInvoiceGetsItsStatusAndRemainCorrected()
        ' The cancelled invoice starts with a wrong status and 25 left to pay. After the run it
        ' reads AN with 0.00 left.
        Db.Execute("UPDATE dbo.FAC_FACTURE SET Annule = -1, Statut = 'EF', ResteAPayer = 25 WHERE IdFacture = 501")
        Choisir(New GallaTor.TimeDateHelpers.Annee(2024), 1)
        Lancer()
        Assert.Equal("AN 0.00", Db.Scalar("SELECT Statut || ' ' || ResteAPayer FROM dbo.FAC_FACTURE WHERE IdFacture = 501"))
    End Sub

    <Fact>
    Public Sub ThePaymentsOfTheInvoiceAreCounted()
        ' One payment of 30 on an invoice of 50 gives TotalPaye 30, 1 payment and 50 − 30 = 20
        ' left.
        Db.Execute("INSERT INTO dbo.FAC_PAIEMENT (CdFacture, DtPaiement, MontantPaye, CdTypePaiement) VALUES (501, '2024-03-01', 30, 'C')")
        Choisir(New GallaTor.TimeDateHelpers.Annee(2024), 1)
        Lancer()
        Assert.Equal("30.00 1 20.00", Db.Scalar("SELECT TotalPaye || ' ' || NbPaiements || ' ' || ResteAPayer FROM dbo.FAC_FACTURE WHERE IdFacture = 501"))
    End Sub

    <Fact>
    Public Sub AllYearsTakesThePrestationsInvoicesOfEveryYear()
        ' For every year with prestation 1, invoices 501 and 503 match.
        Choisir(GallaTor.TimeDateHelpers.Annee.SpecialAllAnnees, 1)
        Assert.Contains("Nb factures à traiter : 2", Ui.Status(_Form))
    End Sub

    <Fact>
    Public Sub StartButtonFollowsTheCount()
        ' With no invoice in 2022, the count is 0 and the start button is disabled.
        Choisir(New GallaTor.TimeDateHelpers.Annee(2022), Nothing)
        Assert.Contains("Nb factures à traiter : 0", Ui.Status(_Form))
        Assert.False(Ui.Find(Of Button)(_Form, "Btn_LanceTraitement").Enabled)

        Choisir(New GallaTor.TimeDateHelpers.Annee(2024), Nothing)
        Assert.True(Ui.Find(Of Button)(_Form, "Btn_LanceTraitement").Enabled)
        ' Switching to radPrestation without reloading is enough to disable the button again.
        Ui.Find(Of RadioButton)(_Form, "radPrestation").Checked = True
        Assert.False(Ui.Find(Of Button)(_Form, "Btn_LanceTraitement").Enabled)
    End Sub

End Class
