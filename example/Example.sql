-- The example's data: the lookup "ExamplePrestations" over a few rows of Prestation, and the message
-- that the Search control shows for an unknown code.
CREATE TABLE IF NOT EXISTS Prestation (
    PrestCode VARCHAR(20) NOT NULL PRIMARY KEY,
    PrestLib VARCHAR(100) NOT NULL,
    Actif INT NOT NULL
);

REPLACE INTO Prestation VALUES
    ('PR100', 'Pose de fenêtre', 1),
    ('PR110', 'Pose de porte', 1),
    ('PR200', 'Peinture', 1),
    ('PR300', 'Nettoyage', 0);

REPLACE INTO Lookup VALUES ('', 'ExamplePrestations', 'FR',
    'Select PrestCode, PrestLib From Prestation where Actif=1', 'ORDER BY PrestCode', 'PrestCode', 'Code,Libellé');

REPLACE INTO TopMessage VALUES ('Search', 'ErrorAffaire', 'Affaire', 'FR', '', 'TopPortal', 'Code inconnu.');
