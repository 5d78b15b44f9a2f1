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

-- CleRdo: the key the invoices and their articles hold (OctagriCleRdo)
CREATE TABLE dbo.OCT_COMMANDE (
    CleRdo varchar(30) PRIMARY KEY,
    CodeEntreprise varchar(20) REFERENCES dbo.OCT_ENTREPRISE,
    Titre varchar(150) NOT NULL,
    EnCours smallint NOT NULL DEFAULT 0,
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
