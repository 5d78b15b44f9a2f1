-- Reference data the jobs need and no screen creates.
INSERT INTO dbo.IS_COMPTABILITE (IdComptabilite, Libelle) VALUES
    (1, 'Comptabilité de la chambre'),
    (2, 'Comptabilité du GDS'),
    (3, 'Comptabilité de l''EDE');

INSERT INTO dbo.IS_ORGANISME (IdOrganisme, LibelleCourt, Libelle, CdComptabilite, EstGds, EstAtm) VALUES
    ('CARAE', 'CARAE', 'Chambre d''agriculture', 1, 0, 0),
    ('CAIAE', 'CAIAE', 'Chambre d''agriculture - identification', 1, 0, -1),
    ('CRAEL', 'CRAEL', 'Chambre régionale', 1, 0, 0),
    ('EDE67', 'EDE67', 'Etablissement de l''élevage', 3, 0, 0),
    ('GDS67', 'GDS67', 'Groupement de défense sanitaire', 2, -1, 0),
    ('GDSAL', 'GDSAL', 'Groupement de défense sanitaire régional', 2, -1, 0);

INSERT INTO dbo.IS_USER (Login, Nom, Prenom) VALUES
    ('facturation', 'Facturation', 'Utilisateur');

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
