-- Stand-in for the host program's own tables, with a small seed.
CREATE TABLE ixUser (
    ID INT NOT NULL PRIMARY KEY,
    Name VARCHAR(100) NOT NULL,
    PNR VARCHAR(20) NULL,
    eMail VARCHAR(100) NULL,
    DSTNRZK VARCHAR(10) NULL,
    GroupLevel INT NOT NULL,
    AllowWrite BOOLEAN NOT NULL
);

CREATE TABLE T_FMS_PERSON (
    IDENT VARCHAR(100) NOT NULL,
    PNR VARCHAR(20) NOT NULL PRIMARY KEY,
    DSTNRK CHAR(10) NOT NULL,
    PersType INT NOT NULL,
    DVERNR VARCHAR(2) NOT NULL
);

CREATE TABLE T_BAUP_PROJEKTDATEN (
    Projektnr VARCHAR(20) NOT NULL,
    Projektname VARCHAR(100) NOT NULL
);

CREATE TABLE T_LISTENANSICHT (
    Bereich VARCHAR(100) NOT NULL,
    Ansicht VARCHAR(100) NOT NULL,
    UID INT NOT NULL,
    Spalte VARCHAR(100) NOT NULL,
    Eigenschaft VARCHAR(50) NOT NULL,
    Wert VARCHAR(100) NULL
);

CREATE TABLE T_TERMIN (
    Bereich VARCHAR(100) NOT NULL,
    Subbereich VARCHAR(100) NOT NULL,
    ObjektId INT NOT NULL,
    Schluessel VARCHAR(100) NOT NULL,
    Name VARCHAR(100) NULL,
    Betreff VARCHAR(500) NULL,
    Email1 VARCHAR(200) NULL,
    Erinnerungsdatum DATETIME NULL,
    Erledigungsdatum DATETIME NULL,
    UID INT NULL
);

INSERT INTO ixUser (ID, Name, PNR, eMail, DSTNRZK, GroupLevel, AllowWrite) VALUES
    (1, 'Anna Albers', 'P001', 'anna.albers@example.org', 'BAU1', 100, 1),
    (2, 'Bernd Brandt', 'P002', 'bernd.brandt@example.org', 'BAU1', 100, 1),
    (3, 'Clara Conrad', 'P003', 'clara.conrad@example.org', 'BAU2', 200, 1),
    (4, 'Dieter Dahl', 'P004', 'dieter.dahl@example.org', 'BAU2', 100, 0);

INSERT INTO T_FMS_PERSON (IDENT, PNR, DSTNRK, PersType, DVERNR) VALUES
    ('Ernst Eckert', 'K101', 'BAU1', 10, '1'),
    ('Frieda Fink', 'K102', 'BAU1', 10, '1'),
    ('Gustav Graf', 'K201', 'BAU2', 10, '1'),
    ('Hanna Hoff', 'K202', 'BAU2', 20, '1');

INSERT INTO T_BAUP_PROJEKTDATEN (Projektnr, Projektname) VALUES
    ('1001', 'Neubau Rathaus'),
    ('1002', 'Sanierung Schule');
