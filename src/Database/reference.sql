-- Reference data the jobs need and no screen creates.
-- InterServices registry: comptabilités (codes as the code names them), their options, organismes,
-- users, parameters
INSERT INTO dbo.IS_COMPTABILITE (IdComptabilite, Libelle, Groupe, DtDebutValidite, EstComptabiliteCAAlsace) VALUES
    ('CAR', 'Chambre d''agriculture Alsace (CARA)', 'CAA', '2000-01-01', -1),
    ('CAI', 'Chambre d''agriculture Alsace - identification (CAIA)', 'CAA', '2000-01-01', -1),
    ('CRA', 'Chambre régionale d''agriculture', 'CAA', '2000-01-01', -1),
    ('CAB', 'Chambre d''agriculture - Bas-Rhin', 'CAA', '2000-01-01', -1),
    ('CAH', 'Chambre d''agriculture - Haut-Rhin', 'CAA', '2000-01-01', -1),
    ('GDS', 'GDS Alsace', NULL, '2000-01-01', 0),
    ('GDB', 'GDS Bas-Rhin', NULL, '2000-01-01', 0),
    ('GDH', 'GDS Haut-Rhin', NULL, '2000-01-01', 0);

-- The Chambre's ledgers: Muse, then Octagri orders (2021), then Qualiac instead of Muse (2022)
INSERT INTO dbo.IS_COMPTABILITE_OPTIONS (CdComptabilite, DtDebutValidite, EstComptabiliteMuse, EstComptabiliteQualiac, UsesOctagri)
SELECT c, d, m, q, o FROM (VALUES ('CAR'), ('CAI'), ('CRA'), ('CAB'), ('CAH')) AS l(c)
CROSS JOIN (VALUES (DATE '2000-01-01', -1, 0, 0), (DATE '2021-01-01', -1, 0, -1), (DATE '2022-01-01', 0, -1, -1)) AS v(d, m, q, o);

INSERT INTO dbo.IS_ORGANISME (IdOrganisme, LibelleCourt, Libelle, CdComptabilite, EstGds, EstAtm, Departement) VALUES
    ('CARAE', 'CARAE', 'Chambre d''agriculture', 'CAR', 0, 0, 1042),
    ('CAIAE', 'CAIAE', 'Chambre d''agriculture - identification', 'CAI', 0, 0, 1042),
    ('CRAEL', 'CRAEL', 'Chambre régionale', 'CRA', 0, 0, 1042),
    ('EDE67', 'EDE67', 'Etablissement de l''élevage', 'CAB', 0, 0, 67),
    ('GDS67', 'GDS67', 'Groupement de défense sanitaire', 'GDB', -1, 0, 67),
    ('GDSAL', 'GDSAL', 'Groupement de défense sanitaire régional', 'GDS', -1, 0, 1042),
    ('ATMRU', 'ATMRU', 'Fonds ATM ruminants', 'CAI', 0, -1, 1042);

INSERT INTO dbo.IS_USER (Login, Nom, Prenom, CdOrganisme, EstVelbeTro) VALUES
    ('facturation', 'Facturation', 'Utilisateur', 'CARAE', 0);

INSERT INTO dbo.IS_USER_ORGANISME (Login, CdOrganisme)
SELECT 'facturation', IdOrganisme FROM dbo.IS_ORGANISME;

INSERT INTO dbo.IS_PARAM_DIVERS (CodeParam, Libelle, Valeur) VALUES
    ('DT_INIT_PREL_OCTAGRI', 'Date d''initialisation des prélèvements dans OCTAGRI', '2021-01-01'),
    ('DT_QUALIAC_DEMARRAGE', 'Date de démarrage de Qualiac', '2022-01-01'),
    ('PREL_AUTO_MIN_JOURS', 'Délai minimum d''une échéance de prélèvement (jours)', '10'),
    ('PREL_AUTO_MAX_JOURS', 'Délai maximum d''une échéance de prélèvement (jours)', '30'),
    ('DEMFACT_FORCE_EXPORT', 'Export forcé d''une demande de facturation permis', '0'),
    ('MAJ_RESTE_MAIL_DEST', 'Destinataire du compte rendu de mise à jour des restes', 'comptabilite@localhost'),
    ('OCTAGRI_URL', 'Adresse de l''application OCTAGRI', 'http://localhost/octagri');

-- Types de contrat des offres de service
INSERT INTO dbo.FAC_REF_DIVERS (TypeRef, Code, Libelle, LibelleCourt, Ordre) VALUES
    ('FATYCO', 'TR', 'Tarif', 'Tarif', 1),
    ('FATYCO', 'CO', 'Contrat', 'Contrat', 2),
    ('FATYCO', 'CV', 'Convention', 'Convention', 3);

-- Types spéciaux et groupes des prestations
INSERT INTO dbo.FAC_REF_DIVERS (TypeRef, Code, Libelle, LibelleCourt, Ordre) VALUES
    ('FATYSP', 'COBO', 'Cotisation bovine', 'Cot. bovine', 1),
    ('FATYSP', 'COOC', 'Cotisation ovine/caprine', 'Cot. ovine', 2),
    ('FAGRPR', 'IPG', 'Identification', 'IPG', 1);

-- Modèles d'édition (publipostage) : un modèle par type de document et par organisme. Code = préfixe de
-- l'organisme x 10000 + numéro du type (GDS67 0, CARAE 2, CAIAE 4, EDE67 5). Les classes viennent avec
-- les objets qu'elles impriment.
INSERT INTO dbo.FAC_EDI_MODELE (CdEdition, CdOrganisme, TypeDocument, Libelle, ClassePublipostage, EstRelancable)
SELECT o.Prefixe * 10000 + d.Numero, o.Org, d.Type, d.Libelle, 'Lordaren.Facturation.Editions.Publipostages.' || d.Classe, d.Relancable
FROM (VALUES ('GDS67', 0), ('CARAE', 2), ('CAIAE', 4), ('EDE67', 5)) AS o (Org, Prefixe)
CROSS JOIN (VALUES
    (101, 'RECU', 'Reçu de paiement', 'PublipostageRecu', 0),
    (102, 'ANOCHQ', 'Lettre d''anomalie chèque', 'PublipostageLettreAnomalieCheque', -1),
    (103, 'BONFAB', 'Bon de commande fabricant', 'PublipostageBonFabricant', 0),
    (201, 'ADHPRL', 'Mandat de prélèvement automatique', 'PublipostageAdhesionPrelAuto', 0),
    (202, 'AVEPRL', 'Avenant au mandat de prélèvement', 'PublipostageAvenantPrelAuto', 0),
    (301, 'RELANC', 'Relance de facture impayée', 'PublipostageRelance', -1),
    (9107, 'DETTIT', 'Copie détail du titre', 'PublipostageDetailTitre', 0),
    (9108, 'AVIPRL', 'Avis de prélèvement', 'PublipostageAvisPrelevement', 0),
    (9109, 'LETCVO', 'Lettre d''abandon de CVO', 'PublipostageLettreAbandonCvo', 0)
) AS d (Numero, Type, Libelle, Classe, Relancable)
WHERE NOT (o.Org = 'GDS67' AND d.Type IN ('ANOCHQ', 'LETCVO'))
  AND NOT (o.Org = 'EDE67' AND d.Type = 'LETCVO');

-- Commandes : types de facture, types de paiement, fabricants, mois de contrôle laitier
INSERT INTO dbo.FAC_REF_DIVERS (TypeRef, Code, Libelle, LibelleCourt, ValRef, Ordre) VALUES
    ('FATYFA', 'F', 'Facture', 'Facture', 'F', 1),
    ('FATYFA', 'R', 'Règlement à la commande', 'Règlement', 'R', 2),
    ('FATYFA', 'P', 'Prélèvement automatique', 'Prélèvement', 'P', 3),
    ('FATYFA', 'O', 'Facture Octagri', 'Octagri', 'O', 4),
    ('FATYPA', 'C', 'Chèque', 'Chèque', 'C', 1),
    ('FATYPA', 'E', 'Espèces', 'Espèces', 'E', 2),
    ('FATYPA', 'V', 'Virement', 'Virement', 'V', 3),
    ('FATYPA', 'T', 'Virement', 'Virement', 'T', 4),
    ('FATYPA', 'M', 'Mutualité sociale agricole', 'MSA', 'M', 5),
    ('FATYPA', 'A', 'Avoir client', 'Avoir', 'A', 6),
    ('FATYPA', 'B', 'Banque', 'Banque', 'B', 7),
    ('FATYPA', 'D', 'Divers', 'Divers', 'D', 8),
    ('FATYPA', 'G', 'A gérer', 'A gérer', 'G', 9),
    ('FATYPA', 'P', 'Prélèvement', 'Prélèvement', 'P', 10),
    ('CDFABR', 'ALLF', 'Allflex', 'Allflex', 'ALLF', 1),
    ('CDFABR', 'CHEV', 'Chevillot', 'Chevillot', 'CHEV', 2),
    ('CDFABR', 'REYF', 'Reyflex', 'Reyflex', 'REYF', 3),
    ('FAMOCL', '01', 'Janvier', 'Janv.', '01', 1),
    ('FAMOCL', '02', 'Février', 'Févr.', '02', 2),
    ('FAMOCL', '03', 'Mars', 'Mars', '03', 3),
    ('FAMOCL', '04', 'Avril', 'Avr.', '04', 4),
    ('FAMOCL', '05', 'Mai', 'Mai', '05', 5),
    ('FAMOCL', '06', 'Juin', 'Juin', '06', 6),
    ('FAMOCL', '07', 'Juillet', 'Juil.', '07', 7),
    ('FAMOCL', '08', 'Août', 'Août', '08', 8),
    ('FAMOCL', '09', 'Septembre', 'Sept.', '09', 9),
    ('FAMOCL', '10', 'Octobre', 'Oct.', '10', 10),
    ('FAMOCL', '11', 'Novembre', 'Nov.', '11', 11),
    ('FAMOCL', '12', 'Décembre', 'Déc.', '12', 12),
    ('FASTFA', 'AT', 'A facturer', 'A facturer', 'AT', 1),
    ('FASTFA', 'EF', 'En cours de facturation', 'En facturation', 'EF', 2),
    ('FASTFA', 'PA', 'Payée', 'Payée', 'PA', 3),
    ('FASTFA', 'AN', 'Annulée', 'Annulée', 'AN', 4),
    ('FAGRPR', 'CL', 'Contrôle laitier', 'CL', 'CL', 2),
    ('FATYRA', 'CARN', 'Carnets', 'Carnets', 'CARN', 3),
    ('FATYRA', 'FEUI', 'Feuillets', 'Feuillets', 'FEUI', 4),
    ('FATYRA', 'R97', 'Boucles R97 OC', 'R97', 'R97', 5);

-- Tarifs des articles : types spéciaux des références, rythmes de facturation
INSERT INTO dbo.FAC_REF_DIVERS (TypeRef, Code, Libelle, LibelleCourt, Ordre) VALUES
    ('FATYRA', 'CVO', 'Contribution volontaire obligatoire', 'CVO', 1),
    ('FATYRA', 'FDP', 'Frais de port', 'Port', 2),
    ('FARYFA', 'P', 'Ponctuel', 'Ponct.', 1),
    ('FARYFA', 'M', 'Mensuel', 'Mens.', 2),
    ('FARYFA', 'T', 'Trimestriel', 'Trim.', 3),
    ('FARYFA', 'A', 'Annuel', 'Ann.', 4);

-- Plan comptable des tarifs, le même dans chaque comptabilité : secteurs de TVA, comptes budgétaires, sections analytiques
INSERT INTO dbo.FAC_SECTEUR_TVA (CdComptabilite, Code, Libelle, TauxTva, DtDebValidite, DtFinValidite)
SELECT c.IdComptabilite, s.Code, s.Libelle, s.Taux, s.Debut, s.Fin
FROM dbo.IS_COMPTABILITE c CROSS JOIN (VALUES
    ('N196', 'Taux normal', 0.196, DATE '2000-01-01', DATE '2013-12-31'),
    ('N', 'Taux normal', 0.2, DATE '2014-01-01', NULL::date),
    ('R', 'Taux réduit', 0.1, DATE '2014-01-01', NULL),
    ('R55', 'Taux réduit 5,5 %', 0.055, DATE '2000-01-01', NULL),
    ('E', 'Exonéré', 0, DATE '2000-01-01', NULL)) AS s (Code, Libelle, Taux, Debut, Fin)
ORDER BY c.IdComptabilite, s.Code;

INSERT INTO dbo.FAC_COMPTE_BUDGETAIRE (CdComptabilite, Code, Libelle, DtDebValidite)
SELECT c.IdComptabilite, b.Code, b.Libelle, DATE '2000-01-01'
FROM dbo.IS_COMPTABILITE c CROSS JOIN (VALUES
    ('706100', 'Prestations de services'),
    ('706200', 'Cotisations'),
    ('707000', 'Ventes de marchandises')) AS b (Code, Libelle)
ORDER BY c.IdComptabilite, b.Code;

INSERT INTO dbo.FAC_COMPTE_ANALYTIQUE (CdComptabilite, Code, Libelle, DtDebValidite)
SELECT c.IdComptabilite, a.Code, a.Libelle, DATE '2000-01-01'
FROM dbo.IS_COMPTABILITE c CROSS JOIN (VALUES
    ('CONS', 'Conseil'),
    ('IDEN', 'Identification'),
    ('FORM', 'Formation')) AS a (Code, Libelle)
ORDER BY c.IdComptabilite, a.Code;

-- Comptabilité : regroupements des factures en titres ; calendrier des prélèvements (le 10 de chaque mois, réglé le 15)
INSERT INTO dbo.FAC_REF_DIVERS (TypeRef, Code, Libelle, LibelleCourt, ValRef, Ordre) VALUES
    ('FAREGR', 'F', 'Un titre par facture', 'Par facture', 'F', 1),
    ('FAREGR', 'T', 'Un titre par tiers', 'Par tiers', 'T', 2);
INSERT INTO dbo.FAC_ECHEANCE_PREL_AUTO (DtEcheance, DtReglement)
SELECT d::date + 9, d::date + 14 FROM generate_series(DATE '2020-01-01', DATE '2035-12-01', INTERVAL '1 month') AS d;

-- Editions de masse des cotisations : les modèles des documents de cotisation (numéros 401, 402, codés comme
-- les autres modèles) et les types de cotisation de la campagne en cours, avec le type de document qui les édite
INSERT INTO dbo.FAC_EDI_MODELE (CdEdition, CdOrganisme, TypeDocument, Libelle, ClassePublipostage, EstRelancable)
SELECT o.Prefixe * 10000 + d.Numero, o.Org, d.Type, d.Libelle, 'Lordaren.Facturation.Editions.Publipostages.' || d.Classe, 0
FROM (VALUES ('GDS67', 0), ('CARAE', 2), ('CAIAE', 4), ('EDE67', 5)) AS o (Org, Prefixe)
CROSS JOIN (VALUES
    (401, 'APPCOT', 'Appel de cotisation', 'PublipostageAppelCotisation'),
    (402, 'ATTCOT', 'Attestation de cotisation', 'PublipostageAttestationCotisation')
) AS d (Numero, Type, Libelle, Classe);

INSERT INTO dbo.FAC_TYPE_COTISATION (CdOrganisme, CdCampagne, Espece, Libelle, CompatibleEdition, DepartementSelection) VALUES
    ('CARAE', to_char(current_date, 'YY'), NULL, 'Cotisation Chambre d''agriculture', 'APPCOT', 1),
    ('CARAE', to_char(current_date, 'YY'), NULL, 'Attestation de cotisation Chambre', 'ATTCOT', 0),
    ('GDS67', to_char(current_date, 'YY'), 'BO', 'Cotisation GDS bovins', 'APPCOT', 0);

-- Comptabilité : bordereaux d'encaissement : espèces des types de cotisation, ordres des paiements d'un
-- bordereau (celui de ValRef 'O' ne se propose pas)
INSERT INTO dbo.FAC_REF_DIVERS (TypeRef, Code, Libelle, LibelleCourt, ValRef, Ordre) VALUES
    ('FAESPE', 'BO', 'Bovins', 'Bovins', 'BO', 1),
    ('FAESPE', 'OC', 'Ovins / caprins', 'Ovins', 'OC', 2),
    ('FAMTBO', 'V', 'Ordre des paiements', 'Paiements', 'V', 1),
    ('FAMTBO', 'T', 'Numéro de tiers', 'N° tiers', 'T', 2),
    ('FAMTBO', 'N', 'Nom du tiers', 'Nom', 'N', 3),
    ('FAMTBO', 'O', 'Code Octagri', 'Octagri', 'O', 4);
