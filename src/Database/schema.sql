-- Schema of the program's database (PostgreSQL stand-in for the SQL Server the code was written for).
-- Names are those the given SQL uses, unquoted. Flags the given SQL writes as -1/0 are smallint.
DROP SCHEMA IF EXISTS dbo CASCADE;
CREATE SCHEMA dbo;

-- InterServices registry (outside the billing program: read here; organismes, comptabilités, users and
-- parameters come from reference.sql, tiers, their addresses and herds from the tests and tries)
CREATE TABLE dbo.IS_COMPTABILITE (
    IdComptabilite varchar(3) PRIMARY KEY,
    Libelle varchar(100) NOT NULL,
    Groupe varchar(10),
    DtDebutValidite date NOT NULL,
    EstComptabiliteCAAlsace smallint NOT NULL DEFAULT 0
);

-- Options of a comptabilité from a day on (until the next row's day)
CREATE TABLE dbo.IS_COMPTABILITE_OPTIONS (
    IdOptions serial PRIMARY KEY,
    CdComptabilite varchar(3) NOT NULL REFERENCES dbo.IS_COMPTABILITE,
    DtDebutValidite date NOT NULL,
    EstComptabiliteMuse smallint NOT NULL DEFAULT 0,
    EstComptabiliteQualiac smallint NOT NULL DEFAULT 0,
    UsesOctagri smallint NOT NULL DEFAULT 0,
    UNIQUE (CdComptabilite, DtDebutValidite)
);

-- Last synchronisation of a comptabilité with an outside system ('MUSE', 'OCTA')
CREATE TABLE dbo.IS_COMPTABILITE_SYNC (
    CdComptabilite varchar(3) NOT NULL REFERENCES dbo.IS_COMPTABILITE,
    Systeme varchar(10) NOT NULL,
    DtSynchro timestamp NOT NULL,
    UserSynchro varchar(100) NOT NULL,
    PRIMARY KEY (CdComptabilite, Systeme)
);

-- Departement: a département number (67, 68), or 1000 + region number (1042: Alsace)
CREATE TABLE dbo.IS_ORGANISME (
    IdOrganisme varchar(10) PRIMARY KEY,
    LibelleCourt varchar(50) NOT NULL,
    Libelle varchar(150) NOT NULL,
    CdComptabilite varchar(3) NOT NULL REFERENCES dbo.IS_COMPTABILITE,
    EstGds smallint NOT NULL DEFAULT 0,
    EstAtm smallint NOT NULL DEFAULT 0,
    Departement smallint NOT NULL DEFAULT 0
);

CREATE TABLE dbo.IS_USER (
    Login varchar(50) PRIMARY KEY,
    Nom varchar(100) NOT NULL,
    Prenom varchar(100) NOT NULL DEFAULT '',
    CdOrganisme varchar(10) REFERENCES dbo.IS_ORGANISME,
    EstVelbeTro smallint NOT NULL DEFAULT 0
);

-- Organismes a user may work for
CREATE TABLE dbo.IS_USER_ORGANISME (
    Login varchar(50) NOT NULL REFERENCES dbo.IS_USER,
    CdOrganisme varchar(10) NOT NULL REFERENCES dbo.IS_ORGANISME,
    PRIMARY KEY (Login, CdOrganisme)
);

-- Named parameters; Valeur holds a date as yyyy-MM-dd, a whole number, a flag as -1/0, or a text
CREATE TABLE dbo.IS_PARAM_DIVERS (
    CodeParam varchar(30) PRIMARY KEY,
    Libelle varchar(150) NOT NULL,
    Valeur varchar(250)
);

-- Tiers (ship empty). TypeTiers: 1 Personne, 2 Detenteur, 3 Producteur, 4 ProprietaireVigneron,
-- 5 Campagne, 6 TiersRattachable, 7 Expediteur, 8 BeneficiaireAutre. Numero: 8 digits, shared by the
-- records of one campaign or attached tiers. IdTiersRattachement: the person a holder belongs to.
CREATE TABLE dbo.IS_TIERS (
    IdTiers integer PRIMARY KEY,
    TypeTiers smallint NOT NULL,
    Numero varchar(8) NOT NULL,
    NumeroDetenteur varchar(8),
    IdTiersRattachement integer REFERENCES dbo.IS_TIERS,
    Civilite varchar(20),
    Nom varchar(100) NOT NULL,
    Prenom varchar(100),
    CodeOctagri varchar(20),
    Telephone varchar(20),
    Fax varchar(20),
    DtDebutActivite date,
    DtFinActivite date
);
CREATE INDEX ON dbo.IS_TIERS (Numero);

-- TypeAdresse: 'P' main, 'F' billing, 'D' special delivery
CREATE TABLE dbo.IS_TIERS_ADRESSE (
    IdAdresse serial PRIMARY KEY,
    CdTiers integer NOT NULL REFERENCES dbo.IS_TIERS,
    TypeAdresse char(1) NOT NULL,
    Civilite varchar(20),
    Nom varchar(100),
    Adresse1 varchar(100),
    Adresse2 varchar(100),
    CodePostal varchar(10),
    Commune varchar(100),
    Pays varchar(50),
    UNIQUE (CdTiers, TypeAdresse)
);

-- Herds of a tiers. Categorie: 'HCP', 'CPL', 'CPV' or 'CPLV'
CREATE TABLE dbo.IS_CHEPTEL (
    IdCheptel serial PRIMARY KEY,
    CdTiers integer NOT NULL REFERENCES dbo.IS_TIERS,
    Espece varchar(2) NOT NULL,
    Categorie varchar(4),
    EstFlaguePasseport smallint NOT NULL DEFAULT 0
);

-- Octagri (outside system stand-in: its companies and orders; ship empty)
CREATE TABLE dbo.OCT_ENTREPRISE (
    CodeEntreprise varchar(20) PRIMARY KEY,
    NumeroComptabilite varchar(20),
    Civilite varchar(20),
    Nom varchar(100) NOT NULL,
    Adresse1 varchar(100),
    Adresse2 varchar(100),
    CodePostal varchar(10),
    Commune varchar(100),
    Pays varchar(50)
);

-- CleRdo: the key the invoices and their articles hold (OctagriCleRdo); EnCours: what is still to pay
CREATE TABLE dbo.OCT_COMMANDE (
    CleRdo varchar(30) PRIMARY KEY,
    CodeEntreprise varchar(20) REFERENCES dbo.OCT_ENTREPRISE,
    Titre varchar(150) NOT NULL,
    EnCours numeric(12,2) NOT NULL DEFAULT 0,
    LibelleStatut varchar(50),
    MontantHT numeric(12,2) NOT NULL DEFAULT 0,
    MontantTVA numeric(12,2) NOT NULL DEFAULT 0,
    MontantTTC numeric(12,2) NOT NULL DEFAULT 0
);

-- Billing
CREATE TABLE dbo.FAC_REF_DIVERS (
    IdRefDivers serial PRIMARY KEY,
    TypeRef varchar(10) NOT NULL,
    Code varchar(10) NOT NULL,
    Libelle varchar(150) NOT NULL,
    LibelleCourt varchar(50),
    ValRef varchar(50),
    Ordre integer NOT NULL DEFAULT 0,
    UNIQUE (TypeRef, Code)
);

CREATE TABLE dbo.FAC_OFFRE_SERVICE (
    IdOffreService serial PRIMARY KEY,
    CdOrganisme varchar(10) NOT NULL REFERENCES dbo.IS_ORGANISME,
    TypeContrat varchar(10) NOT NULL,
    Intitule varchar(150) NOT NULL,
    Detail varchar(250)
);

CREATE TABLE dbo.FAC_REF_ARTICLE (
    IdReference serial PRIMARY KEY,
    CdOffreService integer REFERENCES dbo.FAC_OFFRE_SERVICE
);

-- Paramètres : prestations
CREATE TABLE dbo.FAC_CATEGORIE_PRESTATION (
    CdOrganisme varchar(10) NOT NULL REFERENCES dbo.IS_ORGANISME,
    IdCategorie varchar(10) NOT NULL,
    LibelleCategorie varchar(100) NOT NULL,
    EstTypeSpecial smallint NOT NULL DEFAULT 0,
    PrefixeCategorieOctagri varchar(20),
    PRIMARY KEY (CdOrganisme, IdCategorie)
);

CREATE TABLE dbo.FAC_PRESTATIONS (
    IdPrestation serial PRIMARY KEY,
    CdOrganisme varchar(10) NOT NULL,
    CdCategorie varchar(10) NOT NULL,
    CodePrestation varchar(20) NOT NULL,
    LibellePrestation varchar(150) NOT NULL,
    LibellePrestationForPrint varchar(150),
    TauxRemisePrelAuto numeric(6,4) NOT NULL DEFAULT 0,
    TypeSpecial varchar(10),
    Groupe varchar(10),
    DtDebValidite date NOT NULL,
    DtFinValidite date,
    FOREIGN KEY (CdOrganisme, CdCategorie) REFERENCES dbo.FAC_CATEGORIE_PRESTATION
);

-- Commandes (the orders' own columns come with the order screens)
CREATE TABLE dbo.FAC_CDE_COMMANDE (
    IdCommande serial PRIMARY KEY,
    CdPrestation integer REFERENCES dbo.FAC_PRESTATIONS
);

-- Editions : modèles de documents imprimés par publipostage, historique des éditions et de leurs impressions
CREATE TABLE dbo.FAC_EDI_MODELE (
    CdEdition integer PRIMARY KEY,
    CdOrganisme varchar(10) NOT NULL REFERENCES dbo.IS_ORGANISME,
    TypeDocument varchar(10) NOT NULL,
    Libelle varchar(150) NOT NULL,
    ClassePublipostage varchar(250) NOT NULL,
    EstRelancable smallint NOT NULL DEFAULT 0,
    AvecReedition smallint NOT NULL DEFAULT -1
);

CREATE TABLE dbo.FAC_EDI_HISTO (
    IdEditHisto serial PRIMARY KEY,
    CdEdition integer NOT NULL,
    CdOrganisme varchar(10) NOT NULL,
    Annee integer NOT NULL,
    TypeLien varchar(10) NOT NULL,
    ExtLinkID integer NOT NULL,
    Rang integer NOT NULL DEFAULT 0,
    CdEditHistoOrigine integer REFERENCES dbo.FAC_EDI_HISTO,
    TypeEdition varchar(1) NOT NULL DEFAULT 'U',
    CdReponse varchar(10),
    DtHeEdition timestamp NOT NULL,
    UserEdition varchar(50) NOT NULL
);
CREATE INDEX IX_FAC_EDI_HISTO_LIEN ON dbo.FAC_EDI_HISTO (TypeLien, ExtLinkID);

CREATE TABLE dbo.FAC_EDI_SUIVI (
    IdSuivi serial PRIMARY KEY,
    CdEditHisto integer NOT NULL REFERENCES dbo.FAC_EDI_HISTO ON DELETE CASCADE,
    DtHeEdition timestamp NOT NULL,
    UserEdition varchar(50) NOT NULL,
    Imprimante varchar(250),
    NbCopies integer NOT NULL DEFAULT 1,
    EstReedition smallint NOT NULL DEFAULT 0
);

-- Paramètres : tarifs des articles (catégories, références, tarifs) et le plan comptable qu'ils imputent
CREATE TABLE dbo.FAC_SECTEUR_TVA (
    IdSecteurTva serial PRIMARY KEY,
    CdComptabilite varchar(3) NOT NULL REFERENCES dbo.IS_COMPTABILITE,
    Code varchar(20) NOT NULL,
    Libelle varchar(100) NOT NULL,
    TauxTva numeric(6,4) NOT NULL,
    DtDebValidite date NOT NULL,
    DtFinValidite date
);

CREATE TABLE dbo.FAC_COMPTE_BUDGETAIRE (
    IdCompteBudgetaire serial PRIMARY KEY,
    CdComptabilite varchar(3) NOT NULL REFERENCES dbo.IS_COMPTABILITE,
    Code varchar(20) NOT NULL,
    Libelle varchar(100) NOT NULL,
    DtDebValidite date NOT NULL,
    DtFinValidite date
);

CREATE TABLE dbo.FAC_COMPTE_ANALYTIQUE (
    IdCompteAnalytique serial PRIMARY KEY,
    CdComptabilite varchar(3) NOT NULL REFERENCES dbo.IS_COMPTABILITE,
    Code varchar(20) NOT NULL,
    Libelle varchar(100) NOT NULL,
    DtDebValidite date NOT NULL,
    DtFinValidite date
);

CREATE TABLE dbo.FAC_CATEGORIE_ARTICLE (
    CdOrganisme varchar(10) NOT NULL REFERENCES dbo.IS_ORGANISME,
    IdCategorie varchar(10) NOT NULL,
    LibelleCategorie varchar(100) NOT NULL,
    PRIMARY KEY (CdOrganisme, IdCategorie)
);

-- The references (created above with the service offers) belong to a category.
ALTER TABLE dbo.FAC_REF_ARTICLE
    ADD COLUMN CdOrganisme varchar(10),
    ADD COLUMN CdCategorie varchar(10),
    ADD COLUMN LibelleReference varchar(150),
    ADD COLUMN TypeSpecial varchar(10),
    ADD COLUMN CodeExterne varchar(50),
    ADD COLUMN EstArticleCotisation smallint NOT NULL DEFAULT 0,
    ADD COLUMN ReferenceFournisseur varchar(50),
    ADD FOREIGN KEY (CdOrganisme, CdCategorie) REFERENCES dbo.FAC_CATEGORIE_ARTICLE;

CREATE TABLE dbo.FAC_TARIF_ARTICLE (
    IdTarifArticle serial PRIMARY KEY,
    CdOrganisme varchar(10) NOT NULL,
    CdCategorie varchar(10) NOT NULL,
    CdReference integer NOT NULL REFERENCES dbo.FAC_REF_ARTICLE,
    Libelle varchar(150) NOT NULL,
    MontantUnitHT numeric(12,4) NOT NULL DEFAULT 0,
    DtDebValidite date NOT NULL,
    DtFinValidite date,
    Remisable smallint NOT NULL DEFAULT 0,
    RythmeFacturation varchar(10) NOT NULL DEFAULT 'P',
    CdSecteurTva integer NOT NULL DEFAULT 0,
    CdCompteBudgetaire integer NOT NULL DEFAULT 0,
    CdCompteAnalytique integer NOT NULL DEFAULT 0,
    FOREIGN KEY (CdOrganisme, CdCategorie) REFERENCES dbo.FAC_CATEGORIE_ARTICLE
);

-- Compte tiers : autorisations de prélèvement automatique (mandats) d'un tiers, par organisme et
-- catégorie de prestations ; le tiers est son type et son numéro (TypeTiers, NumTiers) et le numéro du
-- détenteur retenu (NumDetenteur). DtFinAutorisation NULL : sans fin. Iban : calculé du RIB.
CREATE TABLE dbo.FAC_ADH_PREL_AUTO (
    IdAdhesion serial PRIMARY KEY,
    CdOrganisme varchar(10) NOT NULL REFERENCES dbo.IS_ORGANISME,
    CdCategoriePrestation varchar(10) NOT NULL,
    TypeTiers smallint NOT NULL,
    NumTiers varchar(8) NOT NULL,
    NumDetenteur varchar(8),
    DtDebutAutorisation date NOT NULL,
    DtFinAutorisation date,
    CodeBanque varchar(5),
    CodeGuichet varchar(5),
    NumCompte varchar(11),
    CleRib varchar(2),
    NomBanque varchar(30),
    Iban varchar(34),
    Bic varchar(11),
    Observations varchar(255),
    FOREIGN KEY (CdOrganisme, CdCategoriePrestation) REFERENCES dbo.FAC_CATEGORIE_PRESTATION
);

-- Commandes : les lots de commandes, les commandes et leurs articles ; la facture d'une commande et ses articles
CREATE TABLE dbo.FAC_LOT_CDE (
    IdLotCommande serial PRIMARY KEY,
    CdOrganisme varchar(10) NOT NULL REFERENCES dbo.IS_ORGANISME,
    CdAnnee varchar(2) NOT NULL,
    NumeroLot integer NOT NULL,
    CdCategorieLot varchar(10) NOT NULL,
    Commentaire varchar(250),
    ReferenceExterne varchar(50),
    DtCreation date NOT NULL,
    UNIQUE (CdOrganisme, CdAnnee, NumeroLot),
    FOREIGN KEY (CdOrganisme, CdCategorieLot) REFERENCES dbo.FAC_CATEGORIE_PRESTATION
);

-- The order table (created above with the services) gets the order's own columns.
ALTER TABLE dbo.FAC_CDE_COMMANDE
    ADD COLUMN CdOrganisme varchar(10) REFERENCES dbo.IS_ORGANISME,
    ADD COLUMN CdAnnee varchar(2),
    ADD COLUMN TypeFacture varchar(1),
    ADD COLUMN TypePaiement varchar(1),
    ADD COLUMN DetailPaiement varchar(250),
    ADD COLUMN BonCommandeUid varchar(50),
    ADD COLUMN DtValeur date,
    ADD COLUMN DtRealisationPrestation date,
    ADD COLUMN TypeTiers smallint,
    ADD COLUMN NumTiers varchar(8),
    ADD COLUMN NumDetenteur varchar(8),
    ADD COLUMN Commentaire varchar(500),
    ADD COLUMN MoisCL varchar(2),
    ADD COLUMN SecteurCL varchar(20),
    ADD COLUMN TauxRemise numeric(6,4) NOT NULL DEFAULT 0,
    ADD COLUMN CdFabricant varchar(10),
    ADD COLUMN CdLotCommandes integer REFERENCES dbo.FAC_LOT_CDE ON DELETE SET NULL,
    ADD COLUMN DtCreation timestamp,
    ADD COLUMN UserCreation varchar(50);

CREATE TABLE dbo.FAC_CDE_ARTICLE (
    IdCdeArticle serial PRIMARY KEY,
    CdCommande integer NOT NULL REFERENCES dbo.FAC_CDE_COMMANDE ON DELETE CASCADE,
    CdTarifArticle integer NOT NULL REFERENCES dbo.FAC_TARIF_ARTICLE,
    RangGroupe integer NOT NULL DEFAULT 0,
    RangArticle integer NOT NULL DEFAULT 0,
    NombreElement numeric(12,2) NOT NULL DEFAULT 0,
    TauxRemise numeric(6,4) NOT NULL DEFAULT 0,
    Observations varchar(255)
);

-- Statut: 'AT' to be billed, 'PA' paid…; Annule: -1 cancelled
CREATE TABLE dbo.FAC_FACTURE (
    IdFacture serial PRIMARY KEY,
    CdOrganisme varchar(10) NOT NULL REFERENCES dbo.IS_ORGANISME,
    Annee varchar(2) NOT NULL,
    CdPrestation integer REFERENCES dbo.FAC_PRESTATIONS,
    CdCommande integer REFERENCES dbo.FAC_CDE_COMMANDE ON DELETE CASCADE,
    CdComplCotisation integer,
    CdDemandeFact integer,
    CdLotPaiements integer,
    CdMuseTitre integer,
    CdBordereauATM integer,
    TypeFacture varchar(1) NOT NULL,
    Statut varchar(2) NOT NULL DEFAULT 'AT',
    NumeroOrdre integer,
    TypeTiers smallint,
    NumTiers varchar(8),
    NumDetenteur varchar(8),
    Destinataire1 varchar(100),
    Destinataire2 varchar(100),
    ComplementAdresse varchar(100),
    AdresseVoie varchar(100),
    DistributionSpeciale varchar(100),
    CodePostal varchar(10),
    Commune varchar(100),
    Pays varchar(50),
    SecteurCL varchar(20),
    MoisCL varchar(2),
    Observations varchar(500),
    NetHT numeric(12,2) NOT NULL DEFAULT 0,
    NetTva numeric(12,2) NOT NULL DEFAULT 0,
    NetTTC numeric(12,2) NOT NULL DEFAULT 0,
    DiminutionTTC numeric(12,2) NOT NULL DEFAULT 0,
    TotalPaye numeric(12,2) NOT NULL DEFAULT 0,
    ResteAPayer numeric(12,2) NOT NULL DEFAULT 0,
    NbPaiements integer NOT NULL DEFAULT 0,
    DerniereDatePaiement date,
    AjustementSuiteTitre numeric(12,2),
    DtValeur date,
    DtCreation timestamp NOT NULL,
    UserCreation varchar(50),
    DtMiseEnFact date,
    DtLimitePaiement date,
    Annule smallint NOT NULL DEFAULT 0,
    DtAnnulation date,
    UserAnnulation varchar(50),
    MotifAnnulation varchar(250),
    OctagriCleRdo varchar(50),
    OctagriUserCreation varchar(50)
);

CREATE TABLE dbo.FAC_ARTICLE (
    IdArticle serial PRIMARY KEY,
    CdFacture integer NOT NULL REFERENCES dbo.FAC_FACTURE ON DELETE CASCADE,
    CdTarifArticle integer REFERENCES dbo.FAC_TARIF_ARTICLE,
    Rang integer NOT NULL DEFAULT 0,
    Libelle varchar(150),
    NombreElement numeric(12,2) NOT NULL DEFAULT 0,
    MontantUnitBrutHT numeric(12,4) NOT NULL DEFAULT 0,
    TauxRemise numeric(6,4) NOT NULL DEFAULT 0,
    TauxTva numeric(6,4) NOT NULL DEFAULT 0,
    NetHT numeric(12,2) NOT NULL DEFAULT 0,
    NetTva numeric(12,2) NOT NULL DEFAULT 0,
    NetTTC numeric(12,2) NOT NULL DEFAULT 0,
    Observations varchar(255),
    OctagriCleRdo varchar(50)
);

-- EstAutomatique: -1 recorded by a treatment; DtValidation: when the payment entered a slip (CdBordereau)
CREATE TABLE dbo.FAC_PAIEMENT (
    IdPaiement serial PRIMARY KEY,
    CdFacture integer NOT NULL REFERENCES dbo.FAC_FACTURE ON DELETE CASCADE,
    DtPaiement date,
    MontantPaye numeric(12,2) NOT NULL DEFAULT 0,
    CdTypePaiement varchar(1),
    Detail varchar(250),
    EstAutomatique smallint NOT NULL DEFAULT 0,
    Origine varchar(10),
    DtValidation date,
    CdBordereau integer,
    EstIncident smallint NOT NULL DEFAULT 0
);

-- Comptabilité : demandes de facturation, calendrier des prélèvements, titres ; les factures à facturer
CREATE TABLE dbo.FAC_DEMANDE_FACTURATION (
    IdDemFact serial PRIMARY KEY,
    CdOrganisme varchar(10) NOT NULL REFERENCES dbo.IS_ORGANISME,
    Annee varchar(2) NOT NULL,
    NumeroOrdre integer NOT NULL,
    TypeFacture varchar(1) NOT NULL,
    LibelleObjet varchar(250),
    Observations varchar(500),
    ModeRegroupement varchar(10),
    DtCreation date NOT NULL,
    UserCreation varchar(50),
    DtValidation date,
    UserValidation varchar(50),
    DtEcheance date,
    DtReglement date,
    DtTransmission date,
    ModeTransmission varchar(1),
    UserTransmission varchar(50),
    NbFactures integer NOT NULL DEFAULT 0,
    NbTitres integer NOT NULL DEFAULT 0,
    TotalHT numeric(12,2) NOT NULL DEFAULT 0,
    TotalTva numeric(12,2) NOT NULL DEFAULT 0,
    TotalTTC numeric(12,2) NOT NULL DEFAULT 0,
    TauxRemiseMax numeric(6,4) NOT NULL DEFAULT 0,
    UNIQUE (CdOrganisme, Annee, NumeroOrdre)
);
-- DtEcheance: the day debited; DtReglement: the day the debit is settled
CREATE TABLE dbo.FAC_ECHEANCE_PREL_AUTO (
    IdEcheance serial PRIMARY KEY,
    DtEcheance date NOT NULL UNIQUE,
    DtReglement date NOT NULL
);
-- Titles the accounting gives the invoices (FAC_FACTURE.CdMuseTitre); AnneeTitre: 2 digits
CREATE TABLE dbo.FAC_MUSE_TITRE (
    IdMuseTitre serial PRIMARY KEY,
    CdOrganisme varchar(10) REFERENCES dbo.IS_ORGANISME,
    AnneeTitre varchar(2),
    NumeroTitre integer NOT NULL,
    DtTitre date,
    TypeFacture varchar(1),
    TotalTTC numeric(12,2) NOT NULL DEFAULT 0,
    ResteAPayer numeric(12,2) NOT NULL DEFAULT 0,
    IndicateurSynchroMuse smallint NOT NULL DEFAULT 0
);
-- Invoices waiting for a billing request: in none, not cancelled, still to bill, of a billed type
CREATE VIEW dbo.V_FAC_A_FACTURER AS
SELECT f.IdFacture AS IDFacture, f.CdOrganisme, f.Annee, f.CdPrestation, f.TypeFacture
FROM dbo.FAC_FACTURE f
WHERE f.CdDemandeFact IS NULL AND f.Annule = 0 AND f.Statut = 'AT' AND f.TypeFacture IN ('F', 'P', 'O');
-- Slips: of payments (FAC_PAIEMENT.CdBordereau) and of ATM CVO transfers (FAC_FACTURE.CdBordereauATM)
CREATE TABLE dbo.FAC_BORDEREAU (
    IdBordereau serial PRIMARY KEY,
    CdOrganisme varchar(10) REFERENCES dbo.IS_ORGANISME,
    Annee varchar(2),
    NumeroOrdre integer NOT NULL DEFAULT 0,
    DtValidation date,
    NbPaiements integer NOT NULL DEFAULT 0,
    Total numeric(12,2) NOT NULL DEFAULT 0
);
CREATE TABLE dbo.FAC_BORDEREAU_ATM (
    IdBordereauAtm serial PRIMARY KEY,
    CdOrganisme varchar(10) REFERENCES dbo.IS_ORGANISME,
    Annee varchar(2),
    NumeroOrdre integer NOT NULL DEFAULT 0
);
CREATE TABLE dbo.FAC_TRANSFERT_DETTE_ATM (
    IdTransfertDetteAtm serial PRIMARY KEY,
    CdOrganisme varchar(10) REFERENCES dbo.IS_ORGANISME,
    Annee varchar(2),
    NumeroOrdre integer NOT NULL DEFAULT 0
);
-- CVO of a cotisation's invoice, and the slips that transfer it
CREATE TABLE dbo.FAC_BILAN_CVO (
    IdBilanCvo serial PRIMARY KEY,
    CdFacture integer REFERENCES dbo.FAC_FACTURE ON DELETE CASCADE,
    CdTransfertDetteAtm integer REFERENCES dbo.FAC_TRANSFERT_DETTE_ATM
);

-- Compte tiers : les compléments de cotisation que des factures facturent (CdComplCotisation), les
-- diminutions de recette portées sur les titres des factures
CREATE TABLE dbo.FAC_COMPL_COTISATION (
    IdComplCotisation serial PRIMARY KEY,
    CdOrganisme varchar(10) NOT NULL REFERENCES dbo.IS_ORGANISME,
    CdTypeCotisation integer,
    Annee varchar(2) NOT NULL,
    NumeroTiers varchar(8) NOT NULL,
    SecteurCL varchar(20),
    DtValeur date,
    DtCreation timestamp NOT NULL,
    Commentaire varchar(500),
    CdComplCotisTrfAtm integer,
    CdTransfertDetteAtm integer,
    AvecCvoBovins smallint NOT NULL DEFAULT 0,
    AvecForfaitCvoBovins smallint NOT NULL DEFAULT 0,
    AvecCvoOvinsCaprins smallint NOT NULL DEFAULT 0,
    AvecCvoOvins smallint NOT NULL DEFAULT 0,
    AvecCvoCaprins smallint NOT NULL DEFAULT 0
);

CREATE TABLE dbo.FAC_DIMINUTION (
    IdDiminution serial PRIMARY KEY,
    CdFacture integer NOT NULL REFERENCES dbo.FAC_FACTURE ON DELETE CASCADE,
    TotalHT numeric(12,2) NOT NULL DEFAULT 0,
    TotalTva numeric(12,2) NOT NULL DEFAULT 0,
    TotalTTC numeric(12,2) NOT NULL DEFAULT 0,
    NombreUbe numeric(10,2) NOT NULL DEFAULT 0,
    EspeceCVO varchar(2),
    Commentaire varchar(250)
);

-- Comptabilité : les lots de paiements (les reçus passés ensemble en comptabilité) ; DtCompta : jour de la
-- validation (NULL : lot non validé). Une facture d'un lot y a son rang (OrdreLotPaiements).
CREATE TABLE dbo.FAC_LOT_PAIEMENTS (
    IdLotPaiements serial PRIMARY KEY,
    CdOrganisme varchar(10) NOT NULL REFERENCES dbo.IS_ORGANISME,
    CdAnnee varchar(2) NOT NULL,
    NumeroLot integer NOT NULL,
    Libelle varchar(100),
    Commentaire varchar(500),
    DtCreation date NOT NULL,
    DtCompta date,
    UserValidation varchar(50),
    UNIQUE (CdOrganisme, CdAnnee, NumeroLot)
);
ALTER TABLE dbo.FAC_FACTURE ADD COLUMN OrdreLotPaiements smallint;
ALTER TABLE dbo.FAC_FACTURE ADD FOREIGN KEY (CdLotPaiements) REFERENCES dbo.FAC_LOT_PAIEMENTS;

-- Editions de masse des cotisations : les types de cotisation d'une campagne (CompatibleEdition : le type de
-- document de leurs modèles ; DepartementSelection : 0 aucun, 1 facultatif, 2 obligatoire) et leurs articles,
-- les cotisations liées entre elles (un groupe par IdGroupe), et la vue des cotisations facturées
CREATE TABLE dbo.FAC_TYPE_COTISATION (
    IdTypeCotisation serial PRIMARY KEY,
    CdOrganisme varchar(10) NOT NULL REFERENCES dbo.IS_ORGANISME,
    CdCampagne varchar(2) NOT NULL,
    Espece varchar(2),
    Libelle varchar(150) NOT NULL,
    CompatibleEdition varchar(10),
    DepartementSelection smallint NOT NULL DEFAULT 0
);

CREATE TABLE dbo.FAC_TYPE_COTIS_ARTICLES (
    IdTypeCotisationArticle serial PRIMARY KEY,
    CdTypeCotisation integer NOT NULL REFERENCES dbo.FAC_TYPE_COTISATION ON DELETE CASCADE,
    CdTarifArticle integer REFERENCES dbo.FAC_TARIF_ARTICLE,
    Rang integer NOT NULL DEFAULT 0
);

CREATE TABLE dbo.FAC_LIAISON_COTISATION (
    IdLiaison serial PRIMARY KEY,
    IdGroupe integer NOT NULL,
    CdCotisation integer NOT NULL REFERENCES dbo.FAC_COMPL_COTISATION ON DELETE CASCADE
);

CREATE VIEW dbo.V_FAC_FACTURE_COTISATION AS
SELECT f.*, c.IdComplCotisation, c.CdTypeCotisation, c.CdComplCotisTrfAtm, c.CdTransfertDetteAtm
FROM dbo.FAC_FACTURE f
INNER JOIN dbo.FAC_COMPL_COTISATION c ON f.CdComplCotisation = c.IdComplCotisation;

-- Comptabilité : bordereaux d'encaissement (issue 10). Un bordereau regroupe les paiements d'un mode (TypeBordereau,
-- FATYPA) des cotisations d'un type, numéroté dans l'exercice comptable (AnneeCompta) de l'organisme ; ModeTri
-- (FAMTBO) : l'ordre de ses paiements ; NbTitres : ses factures qui ont reçu leur titre ; DtEnvoiFichierCompta : la
-- transmission de ses factures à la comptabilité ; DtEncaissementCompta : son archivage (encaissé en comptabilité).
-- Les bordereaux ATM et de transfert de dette ATM sont numérotés de même dans l'exercice.
CREATE TABLE IF NOT EXISTS dbo.FAC_BORDEREAU (
    IdBordereau serial PRIMARY KEY,
    CdOrganisme varchar(10) REFERENCES dbo.IS_ORGANISME,
    NumeroOrdre integer NOT NULL DEFAULT 0,
    DtValidation date,
    NbPaiements integer NOT NULL DEFAULT 0,
    Total numeric(12,2) NOT NULL DEFAULT 0
);
ALTER TABLE dbo.FAC_BORDEREAU ADD COLUMN IF NOT EXISTS AnneeCompta varchar(2);
ALTER TABLE dbo.FAC_BORDEREAU ADD COLUMN IF NOT EXISTS CdTypeCotisation integer REFERENCES dbo.FAC_TYPE_COTISATION;
ALTER TABLE dbo.FAC_BORDEREAU ADD COLUMN IF NOT EXISTS TypeBordereau varchar(1);
ALTER TABLE dbo.FAC_BORDEREAU ADD COLUMN IF NOT EXISTS ModeTri varchar(1);
ALTER TABLE dbo.FAC_BORDEREAU ADD COLUMN IF NOT EXISTS DtEmission date;
ALTER TABLE dbo.FAC_BORDEREAU ADD COLUMN IF NOT EXISTS NbTitres integer NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_BORDEREAU ADD COLUMN IF NOT EXISTS DtEnvoiFichierCompta timestamp;
ALTER TABLE dbo.FAC_BORDEREAU ADD COLUMN IF NOT EXISTS UserEnvoiFichierCompta varchar(50);
ALTER TABLE dbo.FAC_BORDEREAU ADD COLUMN IF NOT EXISTS DtEncaissementCompta timestamp;
ALTER TABLE dbo.FAC_BORDEREAU ADD COLUMN IF NOT EXISTS UserEncaissementCompta varchar(50);
CREATE TABLE IF NOT EXISTS dbo.FAC_BORDEREAU_ATM (
    IdBordereauAtm serial PRIMARY KEY,
    CdOrganisme varchar(10) REFERENCES dbo.IS_ORGANISME,
    NumeroOrdre integer NOT NULL DEFAULT 0
);
ALTER TABLE dbo.FAC_BORDEREAU_ATM ADD COLUMN IF NOT EXISTS AnneeCompta varchar(2);
CREATE TABLE IF NOT EXISTS dbo.FAC_TRANSFERT_DETTE_ATM (
    IdTransfertDetteAtm serial PRIMARY KEY,
    CdOrganisme varchar(10) REFERENCES dbo.IS_ORGANISME,
    NumeroOrdre integer NOT NULL DEFAULT 0
);
ALTER TABLE dbo.FAC_TRANSFERT_DETTE_ATM ADD COLUMN IF NOT EXISTS AnneeCompta varchar(2);
-- Les bilans C.V.O des bordereaux (la maintenance les lit par bordereau)
ALTER TABLE dbo.FAC_BILAN_CVO ADD COLUMN IF NOT EXISTS CdBordereau integer;
ALTER TABLE dbo.FAC_BILAN_CVO ADD COLUMN IF NOT EXISTS CdBordereauATM integer;

-- Comptabilité : titres Muse et restes Muse (MajRestesMuse, ValidePaiementMuse). Le titre tel que Muse le tient :
-- son client Muse (nature et code), sa relance (niveau 0 : aucune) ; les restes du fichier des restes intégrés
-- aux titres (Lettrage : celui du fichier ; ResteAPayer : le montant restant dû)
CREATE TABLE IF NOT EXISTS dbo.FAC_MUSE_TITRE (
    IdMuseTitre serial PRIMARY KEY
);
ALTER TABLE dbo.FAC_MUSE_TITRE ADD COLUMN IF NOT EXISTS NatureTiers varchar(10);
ALTER TABLE dbo.FAC_MUSE_TITRE ADD COLUMN IF NOT EXISTS CodeTiers varchar(20);
ALTER TABLE dbo.FAC_MUSE_TITRE ADD COLUMN IF NOT EXISTS DtDerniereRelance date;
ALTER TABLE dbo.FAC_MUSE_TITRE ADD COLUMN IF NOT EXISTS NiveauRelance smallint NOT NULL DEFAULT 0;
CREATE TABLE IF NOT EXISTS dbo.FAC_MUSE_RESTE (
    IdMuseReste serial PRIMARY KEY
);
ALTER TABLE dbo.FAC_MUSE_RESTE ADD COLUMN IF NOT EXISTS CdMuseTitre integer;
ALTER TABLE dbo.FAC_MUSE_RESTE ADD COLUMN IF NOT EXISTS CdComptabilite varchar(3);
ALTER TABLE dbo.FAC_MUSE_RESTE ADD COLUMN IF NOT EXISTS Lettrage varchar(30);
ALTER TABLE dbo.FAC_MUSE_RESTE ADD COLUMN IF NOT EXISTS NatureTiers varchar(10);
ALTER TABLE dbo.FAC_MUSE_RESTE ADD COLUMN IF NOT EXISTS CodeTiers varchar(20);
ALTER TABLE dbo.FAC_MUSE_RESTE ADD COLUMN IF NOT EXISTS ResteAPayer numeric(12,2) NOT NULL DEFAULT 0;
-- Maintenance (issue 13) : traitements numérotés (DiversTraitements). Les cotisations portent le recensement et la
-- CVO déclarés (nombres de têtes, UBE, forfaits) ; un type de cotisation ses réglages, sa prestation et, pour chaque
-- article, son mode de décompte (FIXE : la quantité fixe ; NBBOV : les bovins ; CVO_B, CVO_BF, CVO_O, CVO_C, CVO_OC,
-- CVO_ZF : la CVO d'une espèce, comme FAC_DIMINUTION.EspeceCVO). Le bilan CVO d'une pièce (cotisation, facture,
-- bordereau, reversement ou transfert ATM) : par espèce, pièces et HT. FAC_MAINTENANCE : les traitements faits.
CREATE TABLE IF NOT EXISTS dbo.FAC_MAINTENANCE (
    IdMaintenance serial PRIMARY KEY,
    TypeOperation varchar(20) NOT NULL,
    IdEntite integer NOT NULL,
    DtTermine timestamp NOT NULL
);
ALTER TABLE dbo.FAC_BILAN_CVO ADD COLUMN IF NOT EXISTS CdComplCotisation integer REFERENCES dbo.FAC_COMPL_COTISATION ON DELETE CASCADE;
ALTER TABLE dbo.FAC_BILAN_CVO ADD COLUMN IF NOT EXISTS CdBordereau integer;
ALTER TABLE dbo.FAC_BILAN_CVO ADD COLUMN IF NOT EXISTS CdBordereauATM integer;
ALTER TABLE dbo.FAC_BILAN_CVO ADD COLUMN IF NOT EXISTS DtMaj timestamp;
ALTER TABLE dbo.FAC_BILAN_CVO ADD COLUMN IF NOT EXISTS BovinNbPieces numeric(12,2) NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_BILAN_CVO ADD COLUMN IF NOT EXISTS BovinHT numeric(12,2) NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_BILAN_CVO ADD COLUMN IF NOT EXISTS OvinNbPieces numeric(12,2) NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_BILAN_CVO ADD COLUMN IF NOT EXISTS OvinHT numeric(12,2) NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_BILAN_CVO ADD COLUMN IF NOT EXISTS CaprinNbPieces numeric(12,2) NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_BILAN_CVO ADD COLUMN IF NOT EXISTS CaprinHT numeric(12,2) NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_BILAN_CVO ADD COLUMN IF NOT EXISTS ForfaitOCNbPieces numeric(12,2) NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_BILAN_CVO ADD COLUMN IF NOT EXISTS ForfaitOCHT numeric(12,2) NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_BILAN_CVO ADD COLUMN IF NOT EXISTS OvinCaprinNbPieces numeric(12,2) NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_BILAN_CVO ADD COLUMN IF NOT EXISTS OvinCaprinHT numeric(12,2) NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_BILAN_CVO ADD COLUMN IF NOT EXISTS EquinNbPieces numeric(12,2) NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_BILAN_CVO ADD COLUMN IF NOT EXISTS EquinHT numeric(12,2) NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_BILAN_CVO ADD COLUMN IF NOT EXISTS VolailleNbPieces numeric(12,2) NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_BILAN_CVO ADD COLUMN IF NOT EXISTS VolailleHT numeric(12,2) NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS TypeFacture varchar(50);
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS ModeNombreBovins varchar(50);
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS CdOrganismePrestation varchar(50);
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS Categorie varchar(50);
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS AdherantNotifElec smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS NombreBovins integer NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS AvecCvoBovins smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS AvecForfaitCvoBovins smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS UbeVache numeric(10,2) NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS UbeAutreBovins numeric(10,2) NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS AvecForfaitCvoOC smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS AvecNewForfaitCvoOC smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS AvecCvoOvins smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS AvecCvoCaprins smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS AvecCvoOvinsCaprins smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS AnneeRecensementOC varchar(50);
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS OvinsLaitReproducteurs integer NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS OvinsViandeReproducteurs integer NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS OvinsLaitNesAnneePassee integer NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS OvinsViandeNesAnneePassee integer NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS OvinsEngraissesAnneePassee integer NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS CaprinsLaitReproducteurs integer NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS CaprinsViandeReproducteurs integer NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS CaprinsLaitNesAnneePassee integer NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS CaprinsViandeNesAnneePassee integer NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS CaprinsEngraissesAnneePassee integer NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS CdTransfertDetteAtm integer;
ALTER TABLE dbo.FAC_COMPL_COTISATION ADD COLUMN IF NOT EXISTS CdComplCotisTrfAtm integer;
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS CdPrestation integer;
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS ModeSelection varchar(150);
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS CdDepartement integer NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS CdSousTypeCotisation varchar(150);
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS CdOrganismePrestation varchar(150);
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS DtRechercheActifOC date;
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS TauxMinRemiseNotifElec numeric(12,4) NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS AvecRemiseNotifElec smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS MinimumNombreBovins integer NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS MaximumNombreBovins integer NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS AvecRemboursementN98 smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS FranchiseRemboursementN98 numeric(12,4) NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS OnlyActifsDateJourTraitement smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS AvecForfaitNotifElec smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS AvecCotisationCpb smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS AvecDocumentCirculationOC smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS AvecForfaitElevageVolaille smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS AvecDetailVolaille smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS AvecFactBouclesN10 smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS AvecFactBouclesR2Elec smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS NombreBovinsArrondi smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS AvecArticleFacultatif smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_TYPE_COTISATION ADD COLUMN IF NOT EXISTS TitreArticleFacultatif varchar(150);
ALTER TABLE dbo.FAC_TYPE_COTIS_ARTICLES ADD COLUMN IF NOT EXISTS ModeDecompte varchar(10);
ALTER TABLE dbo.FAC_TYPE_COTIS_ARTICLES ADD COLUMN IF NOT EXISTS QuantiteFixe numeric(12,2) NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_TYPE_COTIS_ARTICLES ADD COLUMN IF NOT EXISTS Facultatif smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_TYPE_COTIS_ARTICLES ADD COLUMN IF NOT EXISTS FacultatifActiveDefaut smallint NOT NULL DEFAULT 0;
ALTER TABLE dbo.FAC_PAIEMENT ADD COLUMN IF NOT EXISTS CdTypeValidation varchar(1);
ALTER TABLE dbo.FAC_PAIEMENT ADD COLUMN IF NOT EXISTS DtConstatIncidentPaiement date;
ALTER TABLE dbo.FAC_BORDEREAU ADD COLUMN IF NOT EXISTS AnneeCompta varchar(2);
ALTER TABLE dbo.FAC_BORDEREAU_ATM ADD COLUMN IF NOT EXISTS AnneeCompta varchar(2);
ALTER TABLE dbo.FAC_TRANSFERT_DETTE_ATM ADD COLUMN IF NOT EXISTS AnneeCompta varchar(2);
CREATE TABLE IF NOT EXISTS dbo.FAC_MUSE_RESTE (
    IdMuseReste serial PRIMARY KEY
);
