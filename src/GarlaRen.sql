-- Tables of the plug-in. Names and descriptions hold AES-encrypted text.
CREATE TABLE ATB_Projekte (
    [Auto-id] INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    Name VARCHAR(1000) NOT NULL,
    Beschreibung VARCHAR(4000) NULL
);

CREATE TABLE ATB_Produktkatalog (
    [Auto-id] INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    Teilprodukt VARCHAR(1000) NOT NULL,
    Auftragstyp VARCHAR(1000) NOT NULL
);

CREATE TABLE ATB_Bearbeiter (
    UID INT NOT NULL PRIMARY KEY,
    Kurzzeichen VARCHAR(10) NULL
);

CREATE TABLE ATB_Bearbeiter_zu_Bearbeiter (
    S_UID INT NOT NULL,
    D_UID INT NOT NULL,
    PRIMARY KEY (S_UID, D_UID)
);

CREATE TABLE ATB_Bearbeiter_zu_Projekt (
    UID INT NOT NULL,
    [Projekt-id] INT NOT NULL,
    Aufnehmen BOOLEAN NOT NULL,
    PRIMARY KEY (UID, [Projekt-id])
);

CREATE TABLE ATB_Auftragserfassung (
    [Auto-id] INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    [Projekt-id] INT NOT NULL,
    Auftragsdatum DATETIME NOT NULL,
    Auftragsnummer INT NOT NULL,
    Auftraggeber VARCHAR(20) NOT NULL,
    Bearbeiter INT NOT NULL,
    [Produkt-id] INT NOT NULL,
    Beschreibung VARCHAR(1000) NULL,
    Flaeche DECIMAL(12,2) NULL,
    Anzahl INT NULL,
    Aufwand DECIMAL(12,2) NULL,
    Erledigt INT NOT NULL DEFAULT 0,
    Erledigungsdatum DATETIME NULL,
    Erinnerungsdatum DATETIME NULL
);
