-- Schema of the program's database (PostgreSQL stand-in for the SQL Server the code was written for).
-- Names are those the given SQL uses, unquoted. Flags the given SQL writes as -1/0 are smallint.
-- No notice from the drop (no schema yet on a new database, or the objects it cascades to)
SET client_min_messages = warning;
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

-- The references belong to a category, and to a service offer (CdOffreService).
CREATE TABLE dbo.FAC_REF_ARTICLE (
    IdReference serial PRIMARY KEY,
    CdOffreService integer REFERENCES dbo.FAC_OFFRE_SERVICE,
    CdOrganisme varchar(10),
    CdCategorie varchar(10),
    LibelleReference varchar(150),
    TypeSpecial varchar(10),
    CodeExterne varchar(50),
    EstArticleCotisation smallint NOT NULL DEFAULT 0,
    ReferenceFournisseur varchar(50),
    FOREIGN KEY (CdOrganisme, CdCategorie) REFERENCES dbo.FAC_CATEGORIE_ARTICLE
);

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

CREATE TABLE dbo.FAC_CDE_COMMANDE (
    IdCommande serial PRIMARY KEY,
    CdPrestation integer REFERENCES dbo.FAC_PRESTATIONS,
    CdOrganisme varchar(10) REFERENCES dbo.IS_ORGANISME,
    CdAnnee varchar(2),
    TypeFacture varchar(1),
    TypePaiement varchar(1),
    DetailPaiement varchar(250),
    BonCommandeUid varchar(50),
    DtValeur date,
    DtRealisationPrestation date,
    TypeTiers smallint,
    NumTiers varchar(8),
    NumDetenteur varchar(8),
    Commentaire varchar(500),
    MoisCL varchar(2),
    SecteurCL varchar(20),
    TauxRemise numeric(6,4) NOT NULL DEFAULT 0,
    CdFabricant varchar(10),
    CdLotCommandes integer REFERENCES dbo.FAC_LOT_CDE ON DELETE SET NULL,
    DtCreation timestamp,
    UserCreation varchar(50)
);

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

-- Statut: 'AT' to be billed, 'PA' paid…; Annule: -1 cancelled
CREATE TABLE dbo.FAC_FACTURE (
    IdFacture serial PRIMARY KEY,
    CdOrganisme varchar(10) NOT NULL REFERENCES dbo.IS_ORGANISME,
    Annee varchar(2) NOT NULL,
    CdPrestation integer REFERENCES dbo.FAC_PRESTATIONS,
    CdCommande integer REFERENCES dbo.FAC_CDE_COMMANDE ON DELETE CASCADE,
    CdComplCotisation integer,
    CdDemandeFact integer,
    CdLotPaiements integer REFERENCES dbo.FAC_LOT_PAIEMENTS,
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
    OctagriUserCreation varchar(50),
    OrdreLotPaiements smallint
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
    EstIncident smallint NOT NULL DEFAULT 0,
    CdTypeValidation varchar(1),
    DtConstatIncidentPaiement date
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
-- Titles the accounting gives the invoices (FAC_FACTURE.CdMuseTitre); AnneeTitre: 2 digits. Titres Muse et restes
-- Muse (MajRestesMuse, ValidePaiementMuse) : le titre tel que Muse le tient : son client Muse (nature et code), sa
-- relance (niveau 0 : aucune) ; les restes du fichier des restes intégrés aux titres (Lettrage : celui du fichier ;
-- ResteAPayer : le montant restant dû)
CREATE TABLE dbo.FAC_MUSE_TITRE (
    IdMuseTitre serial PRIMARY KEY,
    CdOrganisme varchar(10) REFERENCES dbo.IS_ORGANISME,
    AnneeTitre varchar(2),
    NumeroTitre integer NOT NULL,
    DtTitre date,
    TypeFacture varchar(1),
    TotalTTC numeric(12,2) NOT NULL DEFAULT 0,
    ResteAPayer numeric(12,2) NOT NULL DEFAULT 0,
    IndicateurSynchroMuse smallint NOT NULL DEFAULT 0,
    NatureTiers varchar(10),
    CodeTiers varchar(20),
    DtDerniereRelance date,
    NiveauRelance smallint NOT NULL DEFAULT 0
);
CREATE TABLE dbo.FAC_MUSE_RESTE (
    IdMuseReste serial PRIMARY KEY,
    CdMuseTitre integer,
    CdComptabilite varchar(3),
    Lettrage varchar(30),
    NatureTiers varchar(10),
    CodeTiers varchar(20),
    ResteAPayer numeric(12,2) NOT NULL DEFAULT 0
);
-- Invoices waiting for a billing request: in none, not cancelled, still to bill, of a billed type
CREATE VIEW dbo.V_FAC_A_FACTURER AS
SELECT f.IdFacture AS IDFacture, f.CdOrganisme, f.Annee, f.CdPrestation, f.TypeFacture
FROM dbo.FAC_FACTURE f
WHERE f.CdDemandeFact IS NULL AND f.Annule = 0 AND f.Statut = 'AT' AND f.TypeFacture IN ('F', 'P', 'O');

-- Compte tiers : les compléments de cotisation que des factures facturent (CdComplCotisation), les
-- diminutions de recette portées sur les titres des factures. Les cotisations portent le recensement et la CVO
-- déclarés (nombres de têtes, UBE, forfaits).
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
    AvecCvoCaprins smallint NOT NULL DEFAULT 0,
    TypeFacture varchar(50),
    ModeNombreBovins varchar(50),
    CdOrganismePrestation varchar(50),
    Categorie varchar(50),
    AdherantNotifElec smallint NOT NULL DEFAULT 0,
    NombreBovins integer NOT NULL DEFAULT 0,
    UbeVache numeric(10,2) NOT NULL DEFAULT 0,
    UbeAutreBovins numeric(10,2) NOT NULL DEFAULT 0,
    AvecForfaitCvoOC smallint NOT NULL DEFAULT 0,
    AvecNewForfaitCvoOC smallint NOT NULL DEFAULT 0,
    AnneeRecensementOC varchar(50),
    OvinsLaitReproducteurs integer NOT NULL DEFAULT 0,
    OvinsViandeReproducteurs integer NOT NULL DEFAULT 0,
    OvinsLaitNesAnneePassee integer NOT NULL DEFAULT 0,
    OvinsViandeNesAnneePassee integer NOT NULL DEFAULT 0,
    OvinsEngraissesAnneePassee integer NOT NULL DEFAULT 0,
    CaprinsLaitReproducteurs integer NOT NULL DEFAULT 0,
    CaprinsViandeReproducteurs integer NOT NULL DEFAULT 0,
    CaprinsLaitNesAnneePassee integer NOT NULL DEFAULT 0,
    CaprinsViandeNesAnneePassee integer NOT NULL DEFAULT 0,
    CaprinsEngraissesAnneePassee integer NOT NULL DEFAULT 0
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

-- Editions de masse des cotisations : les types de cotisation d'une campagne (CompatibleEdition : le type de
-- document de leurs modèles ; DepartementSelection : 0 aucun, 1 facultatif, 2 obligatoire) et leurs articles,
-- les cotisations liées entre elles (un groupe par IdGroupe), et la vue des cotisations facturées.
-- Un type de cotisation porte aussi ses réglages et sa prestation.
CREATE TABLE dbo.FAC_TYPE_COTISATION (
    IdTypeCotisation serial PRIMARY KEY,
    CdOrganisme varchar(10) NOT NULL REFERENCES dbo.IS_ORGANISME,
    CdCampagne varchar(2) NOT NULL,
    Espece varchar(2),
    Libelle varchar(150) NOT NULL,
    CompatibleEdition varchar(10),
    DepartementSelection smallint NOT NULL DEFAULT 0,
    CdPrestation integer,
    ModeSelection varchar(150),
    CdDepartement integer NOT NULL DEFAULT 0,
    CdSousTypeCotisation varchar(150),
    CdOrganismePrestation varchar(150),
    DtRechercheActifOC date,
    TauxMinRemiseNotifElec numeric(12,4) NOT NULL DEFAULT 0,
    AvecRemiseNotifElec smallint NOT NULL DEFAULT 0,
    MinimumNombreBovins integer NOT NULL DEFAULT 0,
    MaximumNombreBovins integer NOT NULL DEFAULT 0,
    AvecRemboursementN98 smallint NOT NULL DEFAULT 0,
    FranchiseRemboursementN98 numeric(12,4) NOT NULL DEFAULT 0,
    OnlyActifsDateJourTraitement smallint NOT NULL DEFAULT 0,
    AvecForfaitNotifElec smallint NOT NULL DEFAULT 0,
    AvecCotisationCpb smallint NOT NULL DEFAULT 0,
    AvecDocumentCirculationOC smallint NOT NULL DEFAULT 0,
    AvecForfaitElevageVolaille smallint NOT NULL DEFAULT 0,
    AvecDetailVolaille smallint NOT NULL DEFAULT 0,
    AvecFactBouclesN10 smallint NOT NULL DEFAULT 0,
    AvecFactBouclesR2Elec smallint NOT NULL DEFAULT 0,
    NombreBovinsArrondi smallint NOT NULL DEFAULT 0,
    AvecArticleFacultatif smallint NOT NULL DEFAULT 0,
    TitreArticleFacultatif varchar(150)
);

-- ModeDecompte : le mode de décompte d'un article (FIXE : la quantité fixe ; NBBOV : les bovins ; CVO_B, CVO_BF,
-- CVO_O, CVO_C, CVO_OC, CVO_ZF : la CVO d'une espèce, comme FAC_DIMINUTION.EspeceCVO)
CREATE TABLE dbo.FAC_TYPE_COTIS_ARTICLES (
    IdTypeCotisationArticle serial PRIMARY KEY,
    CdTypeCotisation integer NOT NULL REFERENCES dbo.FAC_TYPE_COTISATION ON DELETE CASCADE,
    CdTarifArticle integer REFERENCES dbo.FAC_TARIF_ARTICLE,
    Rang integer NOT NULL DEFAULT 0,
    ModeDecompte varchar(10),
    QuantiteFixe numeric(12,2) NOT NULL DEFAULT 0,
    Facultatif smallint NOT NULL DEFAULT 0,
    FacultatifActiveDefaut smallint NOT NULL DEFAULT 0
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

-- Slips: of payments (FAC_PAIEMENT.CdBordereau) and of ATM CVO transfers (FAC_FACTURE.CdBordereauATM).
-- Comptabilité : bordereaux d'encaissement. Un bordereau regroupe les paiements d'un mode (TypeBordereau, FATYPA)
-- des cotisations d'un type, numéroté dans l'exercice comptable (AnneeCompta) de l'organisme ; ModeTri (FAMTBO) :
-- l'ordre de ses paiements ; NbTitres : ses factures qui ont reçu leur titre ; DtEnvoiFichierCompta : la
-- transmission de ses factures à la comptabilité ; DtEncaissementCompta : son archivage (encaissé en comptabilité).
-- Les bordereaux ATM et de transfert de dette ATM sont numérotés de même dans l'exercice.
CREATE TABLE dbo.FAC_BORDEREAU (
    IdBordereau serial PRIMARY KEY,
    CdOrganisme varchar(10) REFERENCES dbo.IS_ORGANISME,
    Annee varchar(2),
    NumeroOrdre integer NOT NULL DEFAULT 0,
    DtValidation date,
    NbPaiements integer NOT NULL DEFAULT 0,
    Total numeric(12,2) NOT NULL DEFAULT 0,
    AnneeCompta varchar(2),
    CdTypeCotisation integer REFERENCES dbo.FAC_TYPE_COTISATION,
    TypeBordereau varchar(1),
    ModeTri varchar(1),
    DtEmission date,
    NbTitres integer NOT NULL DEFAULT 0,
    DtEnvoiFichierCompta timestamp,
    UserEnvoiFichierCompta varchar(50),
    DtEncaissementCompta timestamp,
    UserEncaissementCompta varchar(50)
);
CREATE TABLE dbo.FAC_BORDEREAU_ATM (
    IdBordereauAtm serial PRIMARY KEY,
    CdOrganisme varchar(10) REFERENCES dbo.IS_ORGANISME,
    Annee varchar(2),
    NumeroOrdre integer NOT NULL DEFAULT 0,
    AnneeCompta varchar(2)
);
CREATE TABLE dbo.FAC_TRANSFERT_DETTE_ATM (
    IdTransfertDetteAtm serial PRIMARY KEY,
    CdOrganisme varchar(10) REFERENCES dbo.IS_ORGANISME,
    Annee varchar(2),
    NumeroOrdre integer NOT NULL DEFAULT 0,
    AnneeCompta varchar(2)
);

-- CVO of a cotisation's invoice, and the slips that transfer it. Le bilan CVO d'une pièce (cotisation, facture,
-- bordereau, reversement ou transfert ATM) : par espèce, pièces et HT (la maintenance les lit par bordereau).
CREATE TABLE dbo.FAC_BILAN_CVO (
    IdBilanCvo serial PRIMARY KEY,
    CdFacture integer REFERENCES dbo.FAC_FACTURE ON DELETE CASCADE,
    CdTransfertDetteAtm integer REFERENCES dbo.FAC_TRANSFERT_DETTE_ATM,
    CdBordereau integer,
    CdBordereauATM integer,
    CdComplCotisation integer REFERENCES dbo.FAC_COMPL_COTISATION ON DELETE CASCADE,
    DtMaj timestamp,
    BovinNbPieces numeric(12,2) NOT NULL DEFAULT 0,
    BovinHT numeric(12,2) NOT NULL DEFAULT 0,
    OvinNbPieces numeric(12,2) NOT NULL DEFAULT 0,
    OvinHT numeric(12,2) NOT NULL DEFAULT 0,
    CaprinNbPieces numeric(12,2) NOT NULL DEFAULT 0,
    CaprinHT numeric(12,2) NOT NULL DEFAULT 0,
    ForfaitOCNbPieces numeric(12,2) NOT NULL DEFAULT 0,
    ForfaitOCHT numeric(12,2) NOT NULL DEFAULT 0,
    OvinCaprinNbPieces numeric(12,2) NOT NULL DEFAULT 0,
    OvinCaprinHT numeric(12,2) NOT NULL DEFAULT 0,
    EquinNbPieces numeric(12,2) NOT NULL DEFAULT 0,
    EquinHT numeric(12,2) NOT NULL DEFAULT 0,
    VolailleNbPieces numeric(12,2) NOT NULL DEFAULT 0,
    VolailleHT numeric(12,2) NOT NULL DEFAULT 0
);

-- Maintenance : traitements numérotés (DiversTraitements) ; FAC_MAINTENANCE : les traitements faits
CREATE TABLE dbo.FAC_MAINTENANCE (
    IdMaintenance serial PRIMARY KEY,
    TypeOperation varchar(20) NOT NULL,
    IdEntite integer NOT NULL,
    DtTermine timestamp NOT NULL
);
