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
