-- The database behind 001_DataClassDB: its tables and the stored procedures that the code calls,
-- for PostgreSQL 15 (stubs/sqlserver hands the SqlClient calls on to it).
-- Conventions: each procedure has the name the code calls and its parameters the names the code
-- sends, without the @, all unquoted so that they match without regard to case. Output parameters
-- are INOUT ... DEFAULT NULL; a result set is an INOUT refcursor opened on its query. Columns are
-- quoted as the classes read them.

CREATE TABLE "Mitarbeiter" (
    "Mitarbeiternr" integer PRIMARY KEY,
    "Name" varchar(255),
    "Vorname" varchar(255),
    "Tgnummer" varchar(255)
);

CREATE PROCEDURE pr_Mitarbeiter_Insert(iMitarbeiternr integer, sName varchar, sVorname varchar, sTgnummer varchar, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Mitarbeiter" ("Mitarbeiternr", "Name", "Vorname", "Tgnummer")
    VALUES (iMitarbeiternr, sName, sVorname, sTgnummer);
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Mitarbeiter_Update(iMitarbeiternr integer, sName varchar, sVorname varchar, sTgnummer varchar, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Mitarbeiter" SET "Name" = sName, "Vorname" = sVorname, "Tgnummer" = sTgnummer
    WHERE "Mitarbeiternr" = iMitarbeiternr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Mitarbeiter_Delete(iMitarbeiternr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Mitarbeiter" WHERE "Mitarbeiternr" = iMitarbeiternr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Mitarbeiter_SelectOne(iMitarbeiternr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Mitarbeiter" WHERE "Mitarbeiternr" = iMitarbeiternr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Mitarbeiter_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Mitarbeiter" ORDER BY "Mitarbeiternr";
    iErrorCode := 0;
END $$;

CREATE TABLE "MyKey_Tabelle" (
    "Tabelle" varchar(255) PRIMARY KEY,
    "Keyvalue" integer
);

CREATE UNIQUE INDEX ON "MyKey_Tabelle" (lower("Tabelle"));

CREATE PROCEDURE pr_MyKey_Tabelle_Insert(sTabelle varchar, iKeyvalue integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "MyKey_Tabelle" ("Tabelle", "Keyvalue")
    VALUES (sTabelle, iKeyvalue);
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_MyKey_Tabelle_Update(sTabelle varchar, iKeyvalue integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "MyKey_Tabelle" SET "Keyvalue" = iKeyvalue
    WHERE lower("Tabelle") = lower(sTabelle);
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_MyKey_Tabelle_Delete(sTabelle varchar, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "MyKey_Tabelle" WHERE lower("Tabelle") = lower(sTabelle);
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_MyKey_Tabelle_SelectOne(sTabelle varchar, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "MyKey_Tabelle" WHERE lower("Tabelle") = lower(sTabelle);
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_MyKey_Tabelle_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "MyKey_Tabelle" ORDER BY "Tabelle";
    iErrorCode := 0;
END $$;

CREATE TABLE "Personal_Server" (
    "Personal_ServerNr" serial PRIMARY KEY,
    "PersonalNr" integer,
    "ServerNr" integer,
    "Beschreibung" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer,
    "Beziehungstypnr" integer
);

CREATE PROCEDURE pr_Personal_Server_Insert(iPersonalNr integer, iServerNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iPersonal_ServerNr integer DEFAULT NULL, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Personal_Server" ("PersonalNr", "ServerNr", "Beschreibung", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer", "Beziehungstypnr")
    VALUES (iPersonalNr, iServerNr, sBeschreibung, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iBeziehungstypnr) RETURNING "Personal_ServerNr" INTO iPersonal_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Personal_Server_Update(iPersonal_ServerNr integer, iPersonalNr integer, iServerNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Personal_Server" SET "PersonalNr" = iPersonalNr, "ServerNr" = iServerNr, "Beschreibung" = sBeschreibung, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer, "Beziehungstypnr" = iBeziehungstypnr
    WHERE "Personal_ServerNr" = iPersonal_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Personal_Server_Delete(iPersonal_ServerNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Personal_Server" WHERE "Personal_ServerNr" = iPersonal_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Personal_Server_SelectOne(iPersonal_ServerNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Personal_Server" WHERE "Personal_ServerNr" = iPersonal_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Personal_Server_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Personal_Server" ORDER BY "Personal_ServerNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Berechtigung" (
    "BerechtigungNr" integer PRIMARY KEY,
    "Bezeichnung" varchar(255),
    "Beschreibung" varchar(255),
    "ParentID" integer,
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer
);

CREATE PROCEDURE pr_Berechtigung_Insert(iBerechtigungNr integer, sBezeichnung varchar, sBeschreibung varchar, iParentID integer, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Berechtigung" ("BerechtigungNr", "Bezeichnung", "Beschreibung", "ParentID", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer")
    VALUES (iBerechtigungNr, sBezeichnung, sBeschreibung, iParentID, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Berechtigung_Update(iBerechtigungNr integer, sBezeichnung varchar, sBeschreibung varchar, iParentID integer, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Berechtigung" SET "Bezeichnung" = sBezeichnung, "Beschreibung" = sBeschreibung, "ParentID" = iParentID, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer
    WHERE "BerechtigungNr" = iBerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Berechtigung_Delete(iBerechtigungNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Berechtigung" WHERE "BerechtigungNr" = iBerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Berechtigung_SelectOne(iBerechtigungNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Berechtigung" WHERE "BerechtigungNr" = iBerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Berechtigung_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Berechtigung" ORDER BY "BerechtigungNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Funktionstelle" (
    "FunktionstelleNr" integer PRIMARY KEY,
    "Bezeichnung" varchar(255),
    "Beschreibung" varchar(255),
    "Funktionsstelle" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer
);

CREATE PROCEDURE pr_Funktionstelle_Insert(iFunktionstelleNr integer, sBezeichnung varchar, sBeschreibung varchar, sFunktionsstelle varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Funktionstelle" ("FunktionstelleNr", "Bezeichnung", "Beschreibung", "Funktionsstelle", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer")
    VALUES (iFunktionstelleNr, sBezeichnung, sBeschreibung, sFunktionsstelle, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Funktionstelle_Update(iFunktionstelleNr integer, sBezeichnung varchar, sBeschreibung varchar, sFunktionsstelle varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Funktionstelle" SET "Bezeichnung" = sBezeichnung, "Beschreibung" = sBeschreibung, "Funktionsstelle" = sFunktionsstelle, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer
    WHERE "FunktionstelleNr" = iFunktionstelleNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Funktionstelle_Delete(iFunktionstelleNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Funktionstelle" WHERE "FunktionstelleNr" = iFunktionstelleNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Funktionstelle_SelectOne(iFunktionstelleNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Funktionstelle" WHERE "FunktionstelleNr" = iFunktionstelleNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Funktionstelle_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Funktionstelle" ORDER BY "FunktionstelleNr";
    iErrorCode := 0;
END $$;

-- A new person has no name yet; Get_aktives_Personal compares Name with "", so it is never NULL.
CREATE TABLE "Personal" (
    "PersonalNr" integer PRIMARY KEY,
    "Bezeichnung" varchar(255),
    "Beschreibung" varchar(255),
    "Name" varchar(255) NOT NULL DEFAULT '',
    "Tgnummer" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer
);

CREATE PROCEDURE pr_Personal_Insert(iPersonalNr integer, sBezeichnung varchar, sBeschreibung varchar, sName varchar, sTgnummer varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Personal" ("PersonalNr", "Bezeichnung", "Beschreibung", "Name", "Tgnummer", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer")
    VALUES (iPersonalNr, sBezeichnung, sBeschreibung, coalesce(sName, ''), sTgnummer, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Personal_Update(iPersonalNr integer, sBezeichnung varchar, sBeschreibung varchar, sName varchar, sTgnummer varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Personal" SET "Bezeichnung" = sBezeichnung, "Beschreibung" = sBeschreibung, "Name" = coalesce(sName, ''), "Tgnummer" = sTgnummer, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer
    WHERE "PersonalNr" = iPersonalNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Personal_Delete(iPersonalNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Personal" WHERE "PersonalNr" = iPersonalNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Personal_SelectOne(iPersonalNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Personal" WHERE "PersonalNr" = iPersonalNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Personal_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Personal" ORDER BY "PersonalNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Plattform" (
    "PlattformNr" integer PRIMARY KEY,
    "Bezeichnung" varchar(255),
    "Beschreibung" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer
);

CREATE PROCEDURE pr_Plattform_Insert(iPlattformNr integer, sBezeichnung varchar, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Plattform" ("PlattformNr", "Bezeichnung", "Beschreibung", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer")
    VALUES (iPlattformNr, sBezeichnung, sBeschreibung, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Plattform_Update(iPlattformNr integer, sBezeichnung varchar, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Plattform" SET "Bezeichnung" = sBezeichnung, "Beschreibung" = sBeschreibung, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer
    WHERE "PlattformNr" = iPlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Plattform_Delete(iPlattformNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Plattform" WHERE "PlattformNr" = iPlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Plattform_SelectOne(iPlattformNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Plattform" WHERE "PlattformNr" = iPlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Plattform_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Plattform" ORDER BY "PlattformNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Server" (
    "ServerNr" integer PRIMARY KEY,
    "Bezeichnung" varchar(255),
    "Beschreibung" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer
);

CREATE PROCEDURE pr_Server_Insert(iServerNr integer, sBezeichnung varchar, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Server" ("ServerNr", "Bezeichnung", "Beschreibung", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer")
    VALUES (iServerNr, sBezeichnung, sBeschreibung, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Server_Update(iServerNr integer, sBezeichnung varchar, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Server" SET "Bezeichnung" = sBezeichnung, "Beschreibung" = sBeschreibung, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer
    WHERE "ServerNr" = iServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Server_Delete(iServerNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Server" WHERE "ServerNr" = iServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Server_SelectOne(iServerNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Server" WHERE "ServerNr" = iServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Server_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Server" ORDER BY "ServerNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Verwaltung_Durch" (
    "Verwaltung_durchNr" integer PRIMARY KEY,
    "Bezeichnung" varchar(255),
    "Beschreibung" varchar(255),
    "ParentID" integer,
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer
);

CREATE PROCEDURE pr_Verwaltung_Durch_Insert(iVerwaltung_durchNr integer, sBezeichnung varchar, sBeschreibung varchar, iParentID integer, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Verwaltung_Durch" ("Verwaltung_durchNr", "Bezeichnung", "Beschreibung", "ParentID", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer")
    VALUES (iVerwaltung_durchNr, sBezeichnung, sBeschreibung, iParentID, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Durch_Update(iVerwaltung_durchNr integer, sBezeichnung varchar, sBeschreibung varchar, iParentID integer, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Verwaltung_Durch" SET "Bezeichnung" = sBezeichnung, "Beschreibung" = sBeschreibung, "ParentID" = iParentID, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer
    WHERE "Verwaltung_durchNr" = iVerwaltung_durchNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Durch_Delete(iVerwaltung_durchNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Verwaltung_Durch" WHERE "Verwaltung_durchNr" = iVerwaltung_durchNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Durch_SelectOne(iVerwaltung_durchNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Verwaltung_Durch" WHERE "Verwaltung_durchNr" = iVerwaltung_durchNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Durch_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Verwaltung_Durch" ORDER BY "Verwaltung_durchNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Verwaltung_Mit" (
    "Verwaltung_mitNr" integer PRIMARY KEY,
    "Bezeichnung" varchar(255),
    "Beschreibung" varchar(255),
    "ParentID" integer,
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer
);

CREATE PROCEDURE pr_Verwaltung_Mit_Insert(iVerwaltung_mitNr integer, sBezeichnung varchar, sBeschreibung varchar, iParentID integer, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Verwaltung_Mit" ("Verwaltung_mitNr", "Bezeichnung", "Beschreibung", "ParentID", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer")
    VALUES (iVerwaltung_mitNr, sBezeichnung, sBeschreibung, iParentID, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Mit_Update(iVerwaltung_mitNr integer, sBezeichnung varchar, sBeschreibung varchar, iParentID integer, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Verwaltung_Mit" SET "Bezeichnung" = sBezeichnung, "Beschreibung" = sBeschreibung, "ParentID" = iParentID, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer
    WHERE "Verwaltung_mitNr" = iVerwaltung_mitNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Mit_Delete(iVerwaltung_mitNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Verwaltung_Mit" WHERE "Verwaltung_mitNr" = iVerwaltung_mitNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Mit_SelectOne(iVerwaltung_mitNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Verwaltung_Mit" WHERE "Verwaltung_mitNr" = iVerwaltung_mitNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Mit_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Verwaltung_Mit" ORDER BY "Verwaltung_mitNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Objekt" (
    "ObjektNr" integer PRIMARY KEY,
    "Bezeichnung" varchar(255),
    "Beschreibung" varchar(255),
    "Aktiv" boolean,
    "Stored_Proc_Beziehungen" varchar(255)
);

CREATE PROCEDURE pr_Objekt_Insert(iObjektNr integer, sBezeichnung varchar, sBeschreibung varchar, bAktiv boolean, sStored_Proc_Beziehungen varchar, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Objekt" ("ObjektNr", "Bezeichnung", "Beschreibung", "Aktiv", "Stored_Proc_Beziehungen")
    VALUES (iObjektNr, sBezeichnung, sBeschreibung, bAktiv, sStored_Proc_Beziehungen);
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Objekt_Update(iObjektNr integer, sBezeichnung varchar, sBeschreibung varchar, bAktiv boolean, sStored_Proc_Beziehungen varchar, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Objekt" SET "Bezeichnung" = sBezeichnung, "Beschreibung" = sBeschreibung, "Aktiv" = bAktiv, "Stored_Proc_Beziehungen" = sStored_Proc_Beziehungen
    WHERE "ObjektNr" = iObjektNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Objekt_Delete(iObjektNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Objekt" WHERE "ObjektNr" = iObjektNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Objekt_SelectOne(iObjektNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Objekt" WHERE "ObjektNr" = iObjektNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Objekt_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Objekt" ORDER BY "ObjektNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Berechtigung_Plattform" (
    "Berechtigung_PlattformNr" serial PRIMARY KEY,
    "BerechtigungNr" integer,
    "PlattformNr" integer,
    "Beschreibung" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer,
    "Beziehungstypnr" integer
);

CREATE PROCEDURE pr_Berechtigung_Plattform_Insert(iBerechtigungNr integer, iPlattformNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iBerechtigung_PlattformNr integer DEFAULT NULL, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Berechtigung_Plattform" ("BerechtigungNr", "PlattformNr", "Beschreibung", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer", "Beziehungstypnr")
    VALUES (iBerechtigungNr, iPlattformNr, sBeschreibung, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iBeziehungstypnr) RETURNING "Berechtigung_PlattformNr" INTO iBerechtigung_PlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Berechtigung_Plattform_Update(iBerechtigung_PlattformNr integer, iBerechtigungNr integer, iPlattformNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Berechtigung_Plattform" SET "BerechtigungNr" = iBerechtigungNr, "PlattformNr" = iPlattformNr, "Beschreibung" = sBeschreibung, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer, "Beziehungstypnr" = iBeziehungstypnr
    WHERE "Berechtigung_PlattformNr" = iBerechtigung_PlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Berechtigung_Plattform_Delete(iBerechtigung_PlattformNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Berechtigung_Plattform" WHERE "Berechtigung_PlattformNr" = iBerechtigung_PlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Berechtigung_Plattform_SelectOne(iBerechtigung_PlattformNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Berechtigung_Plattform" WHERE "Berechtigung_PlattformNr" = iBerechtigung_PlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Berechtigung_Plattform_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Berechtigung_Plattform" ORDER BY "Berechtigung_PlattformNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Berechtigung_Server" (
    "Berechtigung_ServerNr" serial PRIMARY KEY,
    "BerechtigungNr" integer,
    "ServerNr" integer,
    "Beschreibung" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer,
    "Beziehungstypnr" integer
);

CREATE PROCEDURE pr_Berechtigung_Server_Insert(iBerechtigungNr integer, iServerNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iBerechtigung_ServerNr integer DEFAULT NULL, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Berechtigung_Server" ("BerechtigungNr", "ServerNr", "Beschreibung", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer", "Beziehungstypnr")
    VALUES (iBerechtigungNr, iServerNr, sBeschreibung, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iBeziehungstypnr) RETURNING "Berechtigung_ServerNr" INTO iBerechtigung_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Berechtigung_Server_Update(iBerechtigung_ServerNr integer, iBerechtigungNr integer, iServerNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Berechtigung_Server" SET "BerechtigungNr" = iBerechtigungNr, "ServerNr" = iServerNr, "Beschreibung" = sBeschreibung, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer, "Beziehungstypnr" = iBeziehungstypnr
    WHERE "Berechtigung_ServerNr" = iBerechtigung_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Berechtigung_Server_Delete(iBerechtigung_ServerNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Berechtigung_Server" WHERE "Berechtigung_ServerNr" = iBerechtigung_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Berechtigung_Server_SelectOne(iBerechtigung_ServerNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Berechtigung_Server" WHERE "Berechtigung_ServerNr" = iBerechtigung_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Berechtigung_Server_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Berechtigung_Server" ORDER BY "Berechtigung_ServerNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "FunktionStelle_Plattform" (
    "FunktionStelle_PlattformNr" serial PRIMARY KEY,
    "FunktionStelleNr" integer,
    "PlattformNr" integer,
    "Beschreibung" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer,
    "Beziehungstypnr" integer
);

CREATE PROCEDURE pr_FunktionStelle_Plattform_Insert(iFunktionStelleNr integer, iPlattformNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iFunktionStelle_PlattformNr integer DEFAULT NULL, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "FunktionStelle_Plattform" ("FunktionStelleNr", "PlattformNr", "Beschreibung", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer", "Beziehungstypnr")
    VALUES (iFunktionStelleNr, iPlattformNr, sBeschreibung, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iBeziehungstypnr) RETURNING "FunktionStelle_PlattformNr" INTO iFunktionStelle_PlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_FunktionStelle_Plattform_Update(iFunktionStelle_PlattformNr integer, iFunktionStelleNr integer, iPlattformNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "FunktionStelle_Plattform" SET "FunktionStelleNr" = iFunktionStelleNr, "PlattformNr" = iPlattformNr, "Beschreibung" = sBeschreibung, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer, "Beziehungstypnr" = iBeziehungstypnr
    WHERE "FunktionStelle_PlattformNr" = iFunktionStelle_PlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_FunktionStelle_Plattform_Delete(iFunktionStelle_PlattformNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "FunktionStelle_Plattform" WHERE "FunktionStelle_PlattformNr" = iFunktionStelle_PlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_FunktionStelle_Plattform_SelectOne(iFunktionStelle_PlattformNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "FunktionStelle_Plattform" WHERE "FunktionStelle_PlattformNr" = iFunktionStelle_PlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_FunktionStelle_Plattform_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "FunktionStelle_Plattform" ORDER BY "FunktionStelle_PlattformNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Funktionstelle_Berechtigung" (
    "Funktionstelle_BerechtigungNr" serial PRIMARY KEY,
    "FunktionstelleNr" integer,
    "BerechtigungNr" integer,
    "Beschreibung" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer,
    "Beziehungstypnr" integer
);

CREATE PROCEDURE pr_Funktionstelle_Berechtigung_Insert(iFunktionstelleNr integer, iBerechtigungNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iFunktionstelle_BerechtigungNr integer DEFAULT NULL, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Funktionstelle_Berechtigung" ("FunktionstelleNr", "BerechtigungNr", "Beschreibung", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer", "Beziehungstypnr")
    VALUES (iFunktionstelleNr, iBerechtigungNr, sBeschreibung, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iBeziehungstypnr) RETURNING "Funktionstelle_BerechtigungNr" INTO iFunktionstelle_BerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Funktionstelle_Berechtigung_Update(iFunktionstelle_BerechtigungNr integer, iFunktionstelleNr integer, iBerechtigungNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Funktionstelle_Berechtigung" SET "FunktionstelleNr" = iFunktionstelleNr, "BerechtigungNr" = iBerechtigungNr, "Beschreibung" = sBeschreibung, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer, "Beziehungstypnr" = iBeziehungstypnr
    WHERE "Funktionstelle_BerechtigungNr" = iFunktionstelle_BerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Funktionstelle_Berechtigung_Delete(iFunktionstelle_BerechtigungNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Funktionstelle_Berechtigung" WHERE "Funktionstelle_BerechtigungNr" = iFunktionstelle_BerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Funktionstelle_Berechtigung_SelectOne(iFunktionstelle_BerechtigungNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Funktionstelle_Berechtigung" WHERE "Funktionstelle_BerechtigungNr" = iFunktionstelle_BerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Funktionstelle_Berechtigung_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Funktionstelle_Berechtigung" ORDER BY "Funktionstelle_BerechtigungNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Funktionstelle_Server" (
    "Funktionstelle_ServerNr" serial PRIMARY KEY,
    "FunktionStelleNr" integer,
    "ServerNr" integer,
    "Beschreibung" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer,
    "Beziehungstypnr" integer
);

CREATE PROCEDURE pr_Funktionstelle_Server_Insert(iFunktionStelleNr integer, iServerNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iFunktionstelle_ServerNr integer DEFAULT NULL, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Funktionstelle_Server" ("FunktionStelleNr", "ServerNr", "Beschreibung", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer", "Beziehungstypnr")
    VALUES (iFunktionStelleNr, iServerNr, sBeschreibung, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iBeziehungstypnr) RETURNING "Funktionstelle_ServerNr" INTO iFunktionstelle_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Funktionstelle_Server_Update(iFunktionstelle_ServerNr integer, iFunktionStelleNr integer, iServerNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Funktionstelle_Server" SET "FunktionStelleNr" = iFunktionStelleNr, "ServerNr" = iServerNr, "Beschreibung" = sBeschreibung, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer, "Beziehungstypnr" = iBeziehungstypnr
    WHERE "Funktionstelle_ServerNr" = iFunktionstelle_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Funktionstelle_Server_Delete(iFunktionstelle_ServerNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Funktionstelle_Server" WHERE "Funktionstelle_ServerNr" = iFunktionstelle_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Funktionstelle_Server_SelectOne(iFunktionstelle_ServerNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Funktionstelle_Server" WHERE "Funktionstelle_ServerNr" = iFunktionstelle_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Funktionstelle_Server_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Funktionstelle_Server" ORDER BY "Funktionstelle_ServerNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Personal_Berechtigung" (
    "Personal_BerechtigungNr" serial PRIMARY KEY,
    "PersonalNr" integer,
    "BerechtigungNr" integer,
    "Beschreibung" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer,
    "Beziehungstypnr" integer
);

CREATE PROCEDURE pr_Personal_Berechtigung_Insert(iPersonalNr integer, iBerechtigungNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iPersonal_BerechtigungNr integer DEFAULT NULL, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Personal_Berechtigung" ("PersonalNr", "BerechtigungNr", "Beschreibung", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer", "Beziehungstypnr")
    VALUES (iPersonalNr, iBerechtigungNr, sBeschreibung, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iBeziehungstypnr) RETURNING "Personal_BerechtigungNr" INTO iPersonal_BerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Personal_Berechtigung_Update(iPersonal_BerechtigungNr integer, iPersonalNr integer, iBerechtigungNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Personal_Berechtigung" SET "PersonalNr" = iPersonalNr, "BerechtigungNr" = iBerechtigungNr, "Beschreibung" = sBeschreibung, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer, "Beziehungstypnr" = iBeziehungstypnr
    WHERE "Personal_BerechtigungNr" = iPersonal_BerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Personal_Berechtigung_Delete(iPersonal_BerechtigungNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Personal_Berechtigung" WHERE "Personal_BerechtigungNr" = iPersonal_BerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Personal_Berechtigung_SelectOne(iPersonal_BerechtigungNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Personal_Berechtigung" WHERE "Personal_BerechtigungNr" = iPersonal_BerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Personal_Berechtigung_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Personal_Berechtigung" ORDER BY "Personal_BerechtigungNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Personal_FunktionStelle" (
    "Personal_FunktionStelleNr" serial PRIMARY KEY,
    "PersonalNr" integer,
    "FunktionStelleNr" integer,
    "Beschreibung" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer,
    "Beziehungstypnr" integer
);

CREATE PROCEDURE pr_Personal_FunktionStelle_Insert(iPersonalNr integer, iFunktionStelleNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iPersonal_FunktionStelleNr integer DEFAULT NULL, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Personal_FunktionStelle" ("PersonalNr", "FunktionStelleNr", "Beschreibung", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer", "Beziehungstypnr")
    VALUES (iPersonalNr, iFunktionStelleNr, sBeschreibung, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iBeziehungstypnr) RETURNING "Personal_FunktionStelleNr" INTO iPersonal_FunktionStelleNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Personal_FunktionStelle_Update(iPersonal_FunktionStelleNr integer, iPersonalNr integer, iFunktionStelleNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Personal_FunktionStelle" SET "PersonalNr" = iPersonalNr, "FunktionStelleNr" = iFunktionStelleNr, "Beschreibung" = sBeschreibung, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer, "Beziehungstypnr" = iBeziehungstypnr
    WHERE "Personal_FunktionStelleNr" = iPersonal_FunktionStelleNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Personal_FunktionStelle_Delete(iPersonal_FunktionStelleNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Personal_FunktionStelle" WHERE "Personal_FunktionStelleNr" = iPersonal_FunktionStelleNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Personal_FunktionStelle_SelectOne(iPersonal_FunktionStelleNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Personal_FunktionStelle" WHERE "Personal_FunktionStelleNr" = iPersonal_FunktionStelleNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Personal_FunktionStelle_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Personal_FunktionStelle" ORDER BY "Personal_FunktionStelleNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Personal_Plattform" (
    "Personal_PlattformNr" serial PRIMARY KEY,
    "PersonalNr" integer,
    "PlattformNr" integer,
    "Beschreibung" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer,
    "Beziehungstypnr" integer
);

CREATE PROCEDURE pr_Personal_Plattform_Insert(iPersonalNr integer, iPlattformNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iPersonal_PlattformNr integer DEFAULT NULL, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Personal_Plattform" ("PersonalNr", "PlattformNr", "Beschreibung", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer", "Beziehungstypnr")
    VALUES (iPersonalNr, iPlattformNr, sBeschreibung, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iBeziehungstypnr) RETURNING "Personal_PlattformNr" INTO iPersonal_PlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Personal_Plattform_Update(iPersonal_PlattformNr integer, iPersonalNr integer, iPlattformNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Personal_Plattform" SET "PersonalNr" = iPersonalNr, "PlattformNr" = iPlattformNr, "Beschreibung" = sBeschreibung, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer, "Beziehungstypnr" = iBeziehungstypnr
    WHERE "Personal_PlattformNr" = iPersonal_PlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Personal_Plattform_Delete(iPersonal_PlattformNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Personal_Plattform" WHERE "Personal_PlattformNr" = iPersonal_PlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Personal_Plattform_SelectOne(iPersonal_PlattformNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Personal_Plattform" WHERE "Personal_PlattformNr" = iPersonal_PlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Personal_Plattform_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Personal_Plattform" ORDER BY "Personal_PlattformNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Plattform_Berechtigung" (
    "Plattform_BerechtigungNr" serial PRIMARY KEY,
    "PlattformNr" integer,
    "BerechtigungNr" integer,
    "Beschreibung" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer,
    "Beziehungstypnr" integer
);

CREATE PROCEDURE pr_Plattform_Berechtigung_Insert(iPlattformNr integer, iBerechtigungNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iPlattform_BerechtigungNr integer DEFAULT NULL, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Plattform_Berechtigung" ("PlattformNr", "BerechtigungNr", "Beschreibung", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer", "Beziehungstypnr")
    VALUES (iPlattformNr, iBerechtigungNr, sBeschreibung, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iBeziehungstypnr) RETURNING "Plattform_BerechtigungNr" INTO iPlattform_BerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Plattform_Berechtigung_Update(iPlattform_BerechtigungNr integer, iPlattformNr integer, iBerechtigungNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Plattform_Berechtigung" SET "PlattformNr" = iPlattformNr, "BerechtigungNr" = iBerechtigungNr, "Beschreibung" = sBeschreibung, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer, "Beziehungstypnr" = iBeziehungstypnr
    WHERE "Plattform_BerechtigungNr" = iPlattform_BerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Plattform_Berechtigung_Delete(iPlattform_BerechtigungNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Plattform_Berechtigung" WHERE "Plattform_BerechtigungNr" = iPlattform_BerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Plattform_Berechtigung_SelectOne(iPlattform_BerechtigungNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Plattform_Berechtigung" WHERE "Plattform_BerechtigungNr" = iPlattform_BerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Plattform_Berechtigung_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Plattform_Berechtigung" ORDER BY "Plattform_BerechtigungNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Plattform_Server" (
    "Plattform_ServerNr" serial PRIMARY KEY,
    "PlattformNr" integer,
    "ServerNr" integer,
    "Beschreibung" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer,
    "Beziehungstypnr" integer
);

CREATE PROCEDURE pr_Plattform_Server_Insert(iPlattformNr integer, iServerNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iPlattform_ServerNr integer DEFAULT NULL, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Plattform_Server" ("PlattformNr", "ServerNr", "Beschreibung", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer", "Beziehungstypnr")
    VALUES (iPlattformNr, iServerNr, sBeschreibung, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iBeziehungstypnr) RETURNING "Plattform_ServerNr" INTO iPlattform_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Plattform_Server_Update(iPlattform_ServerNr integer, iPlattformNr integer, iServerNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Plattform_Server" SET "PlattformNr" = iPlattformNr, "ServerNr" = iServerNr, "Beschreibung" = sBeschreibung, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer, "Beziehungstypnr" = iBeziehungstypnr
    WHERE "Plattform_ServerNr" = iPlattform_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Plattform_Server_Delete(iPlattform_ServerNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Plattform_Server" WHERE "Plattform_ServerNr" = iPlattform_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Plattform_Server_SelectOne(iPlattform_ServerNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Plattform_Server" WHERE "Plattform_ServerNr" = iPlattform_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Plattform_Server_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Plattform_Server" ORDER BY "Plattform_ServerNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Verwaltung_Durch_Berechtigung" (
    "Verwaltung_Durch_BerechtigungNr" serial PRIMARY KEY,
    "Verwaltung_DurchNr" integer,
    "BerechtigungNr" integer,
    "Beschreibung" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer,
    "Beziehungstypnr" integer
);

CREATE PROCEDURE pr_Verwaltung_Durch_Berechtigung_Insert(iVerwaltung_DurchNr integer, iBerechtigungNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iVerwaltung_Durch_BerechtigungNr integer DEFAULT NULL, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Verwaltung_Durch_Berechtigung" ("Verwaltung_DurchNr", "BerechtigungNr", "Beschreibung", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer", "Beziehungstypnr")
    VALUES (iVerwaltung_DurchNr, iBerechtigungNr, sBeschreibung, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iBeziehungstypnr) RETURNING "Verwaltung_Durch_BerechtigungNr" INTO iVerwaltung_Durch_BerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Durch_Berechtigung_Update(iVerwaltung_Durch_BerechtigungNr integer, iVerwaltung_DurchNr integer, iBerechtigungNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Verwaltung_Durch_Berechtigung" SET "Verwaltung_DurchNr" = iVerwaltung_DurchNr, "BerechtigungNr" = iBerechtigungNr, "Beschreibung" = sBeschreibung, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer, "Beziehungstypnr" = iBeziehungstypnr
    WHERE "Verwaltung_Durch_BerechtigungNr" = iVerwaltung_Durch_BerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Durch_Berechtigung_Delete(iVerwaltung_Durch_BerechtigungNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Verwaltung_Durch_Berechtigung" WHERE "Verwaltung_Durch_BerechtigungNr" = iVerwaltung_Durch_BerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Durch_Berechtigung_SelectOne(iVerwaltung_Durch_BerechtigungNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Verwaltung_Durch_Berechtigung" WHERE "Verwaltung_Durch_BerechtigungNr" = iVerwaltung_Durch_BerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Durch_Berechtigung_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Verwaltung_Durch_Berechtigung" ORDER BY "Verwaltung_Durch_BerechtigungNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Verwaltung_Durch_Plattform" (
    "Verwaltung_Durch_PlattformNr" serial PRIMARY KEY,
    "Verwaltung_DurchNr" integer,
    "PlattformNr" integer,
    "Beschreibung" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer,
    "Beziehungstypnr" integer
);

CREATE PROCEDURE pr_Verwaltung_Durch_Plattform_Insert(iVerwaltung_DurchNr integer, iPlattformNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iVerwaltung_Durch_PlattformNr integer DEFAULT NULL, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Verwaltung_Durch_Plattform" ("Verwaltung_DurchNr", "PlattformNr", "Beschreibung", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer", "Beziehungstypnr")
    VALUES (iVerwaltung_DurchNr, iPlattformNr, sBeschreibung, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iBeziehungstypnr) RETURNING "Verwaltung_Durch_PlattformNr" INTO iVerwaltung_Durch_PlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Durch_Plattform_Update(iVerwaltung_Durch_PlattformNr integer, iVerwaltung_DurchNr integer, iPlattformNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Verwaltung_Durch_Plattform" SET "Verwaltung_DurchNr" = iVerwaltung_DurchNr, "PlattformNr" = iPlattformNr, "Beschreibung" = sBeschreibung, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer, "Beziehungstypnr" = iBeziehungstypnr
    WHERE "Verwaltung_Durch_PlattformNr" = iVerwaltung_Durch_PlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Durch_Plattform_Delete(iVerwaltung_Durch_PlattformNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Verwaltung_Durch_Plattform" WHERE "Verwaltung_Durch_PlattformNr" = iVerwaltung_Durch_PlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Durch_Plattform_SelectOne(iVerwaltung_Durch_PlattformNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Verwaltung_Durch_Plattform" WHERE "Verwaltung_Durch_PlattformNr" = iVerwaltung_Durch_PlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Durch_Plattform_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Verwaltung_Durch_Plattform" ORDER BY "Verwaltung_Durch_PlattformNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Verwaltung_Durch_Server" (
    "Verwaltung_Durch_ServerNr" serial PRIMARY KEY,
    "Verwaltung_DurchNr" integer,
    "ServerNr" integer,
    "Beschreibung" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer,
    "Beziehungstypnr" integer
);

CREATE PROCEDURE pr_Verwaltung_Durch_Server_Insert(iVerwaltung_DurchNr integer, iServerNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iVerwaltung_Durch_ServerNr integer DEFAULT NULL, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Verwaltung_Durch_Server" ("Verwaltung_DurchNr", "ServerNr", "Beschreibung", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer", "Beziehungstypnr")
    VALUES (iVerwaltung_DurchNr, iServerNr, sBeschreibung, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iBeziehungstypnr) RETURNING "Verwaltung_Durch_ServerNr" INTO iVerwaltung_Durch_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Durch_Server_Update(iVerwaltung_Durch_ServerNr integer, iVerwaltung_DurchNr integer, iServerNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Verwaltung_Durch_Server" SET "Verwaltung_DurchNr" = iVerwaltung_DurchNr, "ServerNr" = iServerNr, "Beschreibung" = sBeschreibung, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer, "Beziehungstypnr" = iBeziehungstypnr
    WHERE "Verwaltung_Durch_ServerNr" = iVerwaltung_Durch_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Durch_Server_Delete(iVerwaltung_Durch_ServerNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Verwaltung_Durch_Server" WHERE "Verwaltung_Durch_ServerNr" = iVerwaltung_Durch_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Durch_Server_SelectOne(iVerwaltung_Durch_ServerNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Verwaltung_Durch_Server" WHERE "Verwaltung_Durch_ServerNr" = iVerwaltung_Durch_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Durch_Server_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Verwaltung_Durch_Server" ORDER BY "Verwaltung_Durch_ServerNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Verwaltung_Mit_FunktionStelle" (
    "Verwaltung_Mit_FunktionStelleNr" serial PRIMARY KEY,
    "Verwaltung_MitNr" integer,
    "FunktionStelleNr" integer,
    "Beschreibung" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer,
    "Beziehungstypnr" integer
);

CREATE PROCEDURE pr_Verwaltung_Mit_FunktionStelle_Insert(iVerwaltung_MitNr integer, iFunktionStelleNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iVerwaltung_Mit_FunktionStelleNr integer DEFAULT NULL, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Verwaltung_Mit_FunktionStelle" ("Verwaltung_MitNr", "FunktionStelleNr", "Beschreibung", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer", "Beziehungstypnr")
    VALUES (iVerwaltung_MitNr, iFunktionStelleNr, sBeschreibung, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iBeziehungstypnr) RETURNING "Verwaltung_Mit_FunktionStelleNr" INTO iVerwaltung_Mit_FunktionStelleNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Mit_FunktionStelle_Update(iVerwaltung_Mit_FunktionStelleNr integer, iVerwaltung_MitNr integer, iFunktionStelleNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Verwaltung_Mit_FunktionStelle" SET "Verwaltung_MitNr" = iVerwaltung_MitNr, "FunktionStelleNr" = iFunktionStelleNr, "Beschreibung" = sBeschreibung, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer, "Beziehungstypnr" = iBeziehungstypnr
    WHERE "Verwaltung_Mit_FunktionStelleNr" = iVerwaltung_Mit_FunktionStelleNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Mit_FunktionStelle_Delete(iVerwaltung_Mit_FunktionStelleNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Verwaltung_Mit_FunktionStelle" WHERE "Verwaltung_Mit_FunktionStelleNr" = iVerwaltung_Mit_FunktionStelleNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Mit_FunktionStelle_SelectOne(iVerwaltung_Mit_FunktionStelleNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Verwaltung_Mit_FunktionStelle" WHERE "Verwaltung_Mit_FunktionStelleNr" = iVerwaltung_Mit_FunktionStelleNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Mit_FunktionStelle_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Verwaltung_Mit_FunktionStelle" ORDER BY "Verwaltung_Mit_FunktionStelleNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Verwaltung_Mit_Plattform" (
    "Verwaltung_Mit_PlattformNr" serial PRIMARY KEY,
    "Verwaltung_MitNr" integer,
    "PlattformNr" integer,
    "Beschreibung" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer,
    "Beziehungstypnr" integer
);

CREATE PROCEDURE pr_Verwaltung_Mit_Plattform_Insert(iVerwaltung_MitNr integer, iPlattformNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iVerwaltung_Mit_PlattformNr integer DEFAULT NULL, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Verwaltung_Mit_Plattform" ("Verwaltung_MitNr", "PlattformNr", "Beschreibung", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer", "Beziehungstypnr")
    VALUES (iVerwaltung_MitNr, iPlattformNr, sBeschreibung, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iBeziehungstypnr) RETURNING "Verwaltung_Mit_PlattformNr" INTO iVerwaltung_Mit_PlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Mit_Plattform_Update(iVerwaltung_Mit_PlattformNr integer, iVerwaltung_MitNr integer, iPlattformNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Verwaltung_Mit_Plattform" SET "Verwaltung_MitNr" = iVerwaltung_MitNr, "PlattformNr" = iPlattformNr, "Beschreibung" = sBeschreibung, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer, "Beziehungstypnr" = iBeziehungstypnr
    WHERE "Verwaltung_Mit_PlattformNr" = iVerwaltung_Mit_PlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Mit_Plattform_Delete(iVerwaltung_Mit_PlattformNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Verwaltung_Mit_Plattform" WHERE "Verwaltung_Mit_PlattformNr" = iVerwaltung_Mit_PlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Mit_Plattform_SelectOne(iVerwaltung_Mit_PlattformNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Verwaltung_Mit_Plattform" WHERE "Verwaltung_Mit_PlattformNr" = iVerwaltung_Mit_PlattformNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Mit_Plattform_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Verwaltung_Mit_Plattform" ORDER BY "Verwaltung_Mit_PlattformNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Verwaltung_Mit_Server" (
    "Verwaltung_Mit_ServerNr" serial PRIMARY KEY,
    "Verwaltung_MitNr" integer,
    "ServerNr" integer,
    "Beschreibung" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer,
    "Beziehungstypnr" integer
);

CREATE PROCEDURE pr_Verwaltung_Mit_Server_Insert(iVerwaltung_MitNr integer, iServerNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iVerwaltung_Mit_ServerNr integer DEFAULT NULL, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Verwaltung_Mit_Server" ("Verwaltung_MitNr", "ServerNr", "Beschreibung", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer", "Beziehungstypnr")
    VALUES (iVerwaltung_MitNr, iServerNr, sBeschreibung, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iBeziehungstypnr) RETURNING "Verwaltung_Mit_ServerNr" INTO iVerwaltung_Mit_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Mit_Server_Update(iVerwaltung_Mit_ServerNr integer, iVerwaltung_MitNr integer, iServerNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Verwaltung_Mit_Server" SET "Verwaltung_MitNr" = iVerwaltung_MitNr, "ServerNr" = iServerNr, "Beschreibung" = sBeschreibung, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer, "Beziehungstypnr" = iBeziehungstypnr
    WHERE "Verwaltung_Mit_ServerNr" = iVerwaltung_Mit_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Mit_Server_Delete(iVerwaltung_Mit_ServerNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Verwaltung_Mit_Server" WHERE "Verwaltung_Mit_ServerNr" = iVerwaltung_Mit_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Mit_Server_SelectOne(iVerwaltung_Mit_ServerNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Verwaltung_Mit_Server" WHERE "Verwaltung_Mit_ServerNr" = iVerwaltung_Mit_ServerNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_Mit_Server_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Verwaltung_Mit_Server" ORDER BY "Verwaltung_Mit_ServerNr";
    iErrorCode := 0;
END $$;

CREATE TABLE "Verwaltung_mit_Berechtigung" (
    "Verwaltung_mit_BerechtigungNr" serial PRIMARY KEY,
    "Verwaltung_mitNr" integer,
    "BerechtigungNr" integer,
    "Beschreibung" varchar(255),
    "Sequenz" integer,
    "Aktiv" boolean,
    "Erstellt_am" timestamp,
    "Mutiert_am" timestamp,
    "Mutierer" integer,
    "Beziehungstypnr" integer
);

CREATE PROCEDURE pr_Verwaltung_mit_Berechtigung_Insert(iVerwaltung_mitNr integer, iBerechtigungNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iVerwaltung_mit_BerechtigungNr integer DEFAULT NULL, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Verwaltung_mit_Berechtigung" ("Verwaltung_mitNr", "BerechtigungNr", "Beschreibung", "Sequenz", "Aktiv", "Erstellt_am", "Mutiert_am", "Mutierer", "Beziehungstypnr")
    VALUES (iVerwaltung_mitNr, iBerechtigungNr, sBeschreibung, iSequenz, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iBeziehungstypnr) RETURNING "Verwaltung_mit_BerechtigungNr" INTO iVerwaltung_mit_BerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_mit_Berechtigung_Update(iVerwaltung_mit_BerechtigungNr integer, iVerwaltung_mitNr integer, iBerechtigungNr integer, sBeschreibung varchar, iSequenz integer, bAktiv boolean, daErstellt_am timestamp, daMutiert_am timestamp, iMutierer integer, iBeziehungstypnr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    UPDATE "Verwaltung_mit_Berechtigung" SET "Verwaltung_mitNr" = iVerwaltung_mitNr, "BerechtigungNr" = iBerechtigungNr, "Beschreibung" = sBeschreibung, "Sequenz" = iSequenz, "Aktiv" = bAktiv, "Erstellt_am" = daErstellt_am, "Mutiert_am" = daMutiert_am, "Mutierer" = iMutierer, "Beziehungstypnr" = iBeziehungstypnr
    WHERE "Verwaltung_mit_BerechtigungNr" = iVerwaltung_mit_BerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_mit_Berechtigung_Delete(iVerwaltung_mit_BerechtigungNr integer, INOUT iErrorCode integer DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Verwaltung_mit_Berechtigung" WHERE "Verwaltung_mit_BerechtigungNr" = iVerwaltung_mit_BerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_mit_Berechtigung_SelectOne(iVerwaltung_mit_BerechtigungNr integer, INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Verwaltung_mit_Berechtigung" WHERE "Verwaltung_mit_BerechtigungNr" = iVerwaltung_mit_BerechtigungNr;
    iErrorCode := 0;
END $$;

CREATE PROCEDURE pr_Verwaltung_mit_Berechtigung_SelectAll(INOUT iErrorCode integer DEFAULT NULL, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Verwaltung_mit_Berechtigung" ORDER BY "Verwaltung_mit_BerechtigungNr";
    iErrorCode := 0;
END $$;

-- Assignments of an object (Verwaltung mit, Verwaltung durch, Dateneigentuemer): Fnkt 2 stores
-- Objektnr2 and Objektnr3 for the pair (Objekt, Objektnr), Fnkt 1 returns them as a result set of
-- one row, or of none.
CREATE TABLE "Zuordnung" (
    "Art" varchar(40),
    "Objekt" varchar(255),
    "Objektnr" integer,
    "Objektnr2" integer,
    "Objektnr3" integer,
    "Mitarbeiternr" integer,
    PRIMARY KEY ("Art", "Objekt", "Objektnr")
);

CREATE PROCEDURE getset_zuordnung(Art varchar, Objekt varchar, Objektnr integer, Objektnr2 integer, Objektnr3 integer, Fnkt integer, Mitarbeiternr integer, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    IF Fnkt = 2 THEN
        INSERT INTO "Zuordnung" VALUES (Art, lower(Objekt), Objektnr, Objektnr2, Objektnr3, Mitarbeiternr)
        ON CONFLICT ("Art", "Objekt", "Objektnr") DO UPDATE
        SET "Objektnr2" = EXCLUDED."Objektnr2", "Objektnr3" = EXCLUDED."Objektnr3", "Mitarbeiternr" = EXCLUDED."Mitarbeiternr";
    ELSIF Fnkt = 1 THEN
        OPEN result FOR SELECT z."Objektnr2", z."Objektnr3" FROM "Zuordnung" z
        WHERE z."Art" = getset_zuordnung.Art AND z."Objekt" = lower(getset_zuordnung.Objekt) AND z."Objektnr" = getset_zuordnung.Objektnr;
    END IF;
END $$;

CREATE PROCEDURE sp_getset_verwaltung_mit(Objekt varchar, Objektnr integer, Objektnr2 integer, Objektnr3 integer, Fnkt integer, Mitarbeiternr integer, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    CALL getset_zuordnung('Verwaltung mit', Objekt, Objektnr, Objektnr2, Objektnr3, Fnkt, Mitarbeiternr, result);
END $$;

CREATE PROCEDURE sp_getset_verwaltung_durch(Objekt varchar, Objektnr integer, Objektnr2 integer, Objektnr3 integer, Fnkt integer, Mitarbeiternr integer, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    CALL getset_zuordnung('Verwaltung durch', Objekt, Objektnr, Objektnr2, Objektnr3, Fnkt, Mitarbeiternr, result);
END $$;

CREATE PROCEDURE sp_getset_Dateneigentuemer(Objekt varchar, Objektnr integer, Objektnr2 integer, Objektnr3 integer, Fnkt integer, Mitarbeiternr integer, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    CALL getset_zuordnung('Dateneigentuemer', Objekt, Objektnr, Objektnr2, Objektnr3, Fnkt, Mitarbeiternr, result);
END $$;

-- The row of table Objekt whose key <Objekt>Nr is parentid.
CREATE PROCEDURE sp_get_Parentvalues(Objekt varchar, parentid integer, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR EXECUTE format('SELECT * FROM %I WHERE %I = $1', Objekt, Objekt || 'Nr') USING parentid;
END $$;

-- Lookups by name; resultat is the key as text, NULL when no row matches.
CREATE PROCEDURE sp_get_personal_by_tgnummer(tgnummer varchar, INOUT resultat varchar DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    SELECT p."PersonalNr"::varchar INTO resultat FROM "Personal" p WHERE p."Tgnummer" = tgnummer ORDER BY p."PersonalNr" LIMIT 1;
END $$;

CREATE PROCEDURE sp_get_funktionstelle_by_funktionstelle(funktionstelle varchar, INOUT resultat varchar DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    SELECT f."FunktionstelleNr"::varchar INTO resultat FROM "Funktionstelle" f WHERE f."Funktionsstelle" = funktionstelle ORDER BY f."FunktionstelleNr" LIMIT 1;
END $$;

-- The Funktionstelle records linked to a person through an active Personal_FunktionStelle record.
CREATE PROCEDURE sp_get_personal_funktionstelle(personalnr varchar, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT f.* FROM "Funktionstelle" f
    JOIN "Personal_FunktionStelle" pf ON pf."FunktionStelleNr" = f."FunktionstelleNr"
    WHERE pf."PersonalNr" = personalnr::integer AND pf."Aktiv"
    ORDER BY f."FunktionstelleNr";
END $$;

-- Relations: every link record, seen from either of its two objects.
CREATE VIEW "Beziehung" AS
SELECT 'Berechtigung'::varchar AS "Von_Typ", "BerechtigungNr" AS "Von_Nr", 'Plattform'::varchar AS "Typ", "PlattformNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Berechtigung_Plattform"
UNION ALL SELECT 'Plattform'::varchar AS "Von_Typ", "PlattformNr" AS "Von_Nr", 'Berechtigung'::varchar AS "Typ", "BerechtigungNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Berechtigung_Plattform"
UNION ALL SELECT 'Berechtigung'::varchar AS "Von_Typ", "BerechtigungNr" AS "Von_Nr", 'Server'::varchar AS "Typ", "ServerNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Berechtigung_Server"
UNION ALL SELECT 'Server'::varchar AS "Von_Typ", "ServerNr" AS "Von_Nr", 'Berechtigung'::varchar AS "Typ", "BerechtigungNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Berechtigung_Server"
UNION ALL SELECT 'Funktionstelle'::varchar AS "Von_Typ", "FunktionStelleNr" AS "Von_Nr", 'Plattform'::varchar AS "Typ", "PlattformNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "FunktionStelle_Plattform"
UNION ALL SELECT 'Plattform'::varchar AS "Von_Typ", "PlattformNr" AS "Von_Nr", 'Funktionstelle'::varchar AS "Typ", "FunktionStelleNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "FunktionStelle_Plattform"
UNION ALL SELECT 'Funktionstelle'::varchar AS "Von_Typ", "FunktionstelleNr" AS "Von_Nr", 'Berechtigung'::varchar AS "Typ", "BerechtigungNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Funktionstelle_Berechtigung"
UNION ALL SELECT 'Berechtigung'::varchar AS "Von_Typ", "BerechtigungNr" AS "Von_Nr", 'Funktionstelle'::varchar AS "Typ", "FunktionstelleNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Funktionstelle_Berechtigung"
UNION ALL SELECT 'Funktionstelle'::varchar AS "Von_Typ", "FunktionStelleNr" AS "Von_Nr", 'Server'::varchar AS "Typ", "ServerNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Funktionstelle_Server"
UNION ALL SELECT 'Server'::varchar AS "Von_Typ", "ServerNr" AS "Von_Nr", 'Funktionstelle'::varchar AS "Typ", "FunktionStelleNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Funktionstelle_Server"
UNION ALL SELECT 'Personal'::varchar AS "Von_Typ", "PersonalNr" AS "Von_Nr", 'Berechtigung'::varchar AS "Typ", "BerechtigungNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Personal_Berechtigung"
UNION ALL SELECT 'Berechtigung'::varchar AS "Von_Typ", "BerechtigungNr" AS "Von_Nr", 'Personal'::varchar AS "Typ", "PersonalNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Personal_Berechtigung"
UNION ALL SELECT 'Personal'::varchar AS "Von_Typ", "PersonalNr" AS "Von_Nr", 'Funktionstelle'::varchar AS "Typ", "FunktionStelleNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Personal_FunktionStelle"
UNION ALL SELECT 'Funktionstelle'::varchar AS "Von_Typ", "FunktionStelleNr" AS "Von_Nr", 'Personal'::varchar AS "Typ", "PersonalNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Personal_FunktionStelle"
UNION ALL SELECT 'Personal'::varchar AS "Von_Typ", "PersonalNr" AS "Von_Nr", 'Plattform'::varchar AS "Typ", "PlattformNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Personal_Plattform"
UNION ALL SELECT 'Plattform'::varchar AS "Von_Typ", "PlattformNr" AS "Von_Nr", 'Personal'::varchar AS "Typ", "PersonalNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Personal_Plattform"
UNION ALL SELECT 'Personal'::varchar AS "Von_Typ", "PersonalNr" AS "Von_Nr", 'Server'::varchar AS "Typ", "ServerNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Personal_Server"
UNION ALL SELECT 'Server'::varchar AS "Von_Typ", "ServerNr" AS "Von_Nr", 'Personal'::varchar AS "Typ", "PersonalNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Personal_Server"
UNION ALL SELECT 'Plattform'::varchar AS "Von_Typ", "PlattformNr" AS "Von_Nr", 'Berechtigung'::varchar AS "Typ", "BerechtigungNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Plattform_Berechtigung"
UNION ALL SELECT 'Berechtigung'::varchar AS "Von_Typ", "BerechtigungNr" AS "Von_Nr", 'Plattform'::varchar AS "Typ", "PlattformNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Plattform_Berechtigung"
UNION ALL SELECT 'Plattform'::varchar AS "Von_Typ", "PlattformNr" AS "Von_Nr", 'Server'::varchar AS "Typ", "ServerNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Plattform_Server"
UNION ALL SELECT 'Server'::varchar AS "Von_Typ", "ServerNr" AS "Von_Nr", 'Plattform'::varchar AS "Typ", "PlattformNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Plattform_Server"
UNION ALL SELECT 'VerwaltungDurch'::varchar AS "Von_Typ", "Verwaltung_DurchNr" AS "Von_Nr", 'Berechtigung'::varchar AS "Typ", "BerechtigungNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Verwaltung_Durch_Berechtigung"
UNION ALL SELECT 'Berechtigung'::varchar AS "Von_Typ", "BerechtigungNr" AS "Von_Nr", 'VerwaltungDurch'::varchar AS "Typ", "Verwaltung_DurchNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Verwaltung_Durch_Berechtigung"
UNION ALL SELECT 'VerwaltungDurch'::varchar AS "Von_Typ", "Verwaltung_DurchNr" AS "Von_Nr", 'Plattform'::varchar AS "Typ", "PlattformNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Verwaltung_Durch_Plattform"
UNION ALL SELECT 'Plattform'::varchar AS "Von_Typ", "PlattformNr" AS "Von_Nr", 'VerwaltungDurch'::varchar AS "Typ", "Verwaltung_DurchNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Verwaltung_Durch_Plattform"
UNION ALL SELECT 'VerwaltungDurch'::varchar AS "Von_Typ", "Verwaltung_DurchNr" AS "Von_Nr", 'Server'::varchar AS "Typ", "ServerNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Verwaltung_Durch_Server"
UNION ALL SELECT 'Server'::varchar AS "Von_Typ", "ServerNr" AS "Von_Nr", 'VerwaltungDurch'::varchar AS "Typ", "Verwaltung_DurchNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Verwaltung_Durch_Server"
UNION ALL SELECT 'VerwaltungMit'::varchar AS "Von_Typ", "Verwaltung_MitNr" AS "Von_Nr", 'Funktionstelle'::varchar AS "Typ", "FunktionStelleNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Verwaltung_Mit_FunktionStelle"
UNION ALL SELECT 'Funktionstelle'::varchar AS "Von_Typ", "FunktionStelleNr" AS "Von_Nr", 'VerwaltungMit'::varchar AS "Typ", "Verwaltung_MitNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Verwaltung_Mit_FunktionStelle"
UNION ALL SELECT 'VerwaltungMit'::varchar AS "Von_Typ", "Verwaltung_MitNr" AS "Von_Nr", 'Plattform'::varchar AS "Typ", "PlattformNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Verwaltung_Mit_Plattform"
UNION ALL SELECT 'Plattform'::varchar AS "Von_Typ", "PlattformNr" AS "Von_Nr", 'VerwaltungMit'::varchar AS "Typ", "Verwaltung_MitNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Verwaltung_Mit_Plattform"
UNION ALL SELECT 'VerwaltungMit'::varchar AS "Von_Typ", "Verwaltung_MitNr" AS "Von_Nr", 'Server'::varchar AS "Typ", "ServerNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Verwaltung_Mit_Server"
UNION ALL SELECT 'Server'::varchar AS "Von_Typ", "ServerNr" AS "Von_Nr", 'VerwaltungMit'::varchar AS "Typ", "Verwaltung_MitNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Verwaltung_Mit_Server"
UNION ALL SELECT 'VerwaltungMit'::varchar AS "Von_Typ", "Verwaltung_mitNr" AS "Von_Nr", 'Berechtigung'::varchar AS "Typ", "BerechtigungNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Verwaltung_mit_Berechtigung"
UNION ALL SELECT 'Berechtigung'::varchar AS "Von_Typ", "BerechtigungNr" AS "Von_Nr", 'VerwaltungMit'::varchar AS "Typ", "Verwaltung_mitNr" AS "ID", "Sequenz", "Aktiv", "Beschreibung" AS "Zusatz" FROM "Verwaltung_mit_Berechtigung";

CREATE VIEW "Stammobjekt" AS
SELECT 'Berechtigung'::varchar AS "Typ", "BerechtigungNr" AS "ID", "Bezeichnung", "Beschreibung" FROM "Berechtigung"
UNION ALL SELECT 'Funktionstelle'::varchar AS "Typ", "FunktionstelleNr" AS "ID", "Bezeichnung", "Beschreibung" FROM "Funktionstelle"
UNION ALL SELECT 'Personal'::varchar AS "Typ", "PersonalNr" AS "ID", "Bezeichnung", "Beschreibung" FROM "Personal"
UNION ALL SELECT 'Plattform'::varchar AS "Typ", "PlattformNr" AS "ID", "Bezeichnung", "Beschreibung" FROM "Plattform"
UNION ALL SELECT 'Server'::varchar AS "Typ", "ServerNr" AS "ID", "Bezeichnung", "Beschreibung" FROM "Server"
UNION ALL SELECT 'VerwaltungDurch'::varchar AS "Typ", "Verwaltung_durchNr" AS "ID", "Bezeichnung", "Beschreibung" FROM "Verwaltung_Durch"
UNION ALL SELECT 'VerwaltungMit'::varchar AS "Typ", "Verwaltung_mitNr" AS "ID", "Bezeichnung", "Beschreibung" FROM "Verwaltung_Mit";

CREATE FUNCTION beziehungen_von(Objekttyp varchar, Objektnr integer)
RETURNS TABLE ("ID" integer, "Typ" varchar, "Bezeichnung" varchar, "Beschreibung" varchar, "Sequenz" integer, "Aktiv" boolean, "Zusatz" varchar)
LANGUAGE sql AS $$
    SELECT b."ID", b."Typ", o."Bezeichnung", o."Beschreibung", b."Sequenz", b."Aktiv", b."Zusatz"
    FROM "Beziehung" b LEFT JOIN "Stammobjekt" o ON o."Typ" = b."Typ" AND o."ID" = b."ID"
    WHERE b."Von_Typ" = Objekttyp AND b."Von_Nr" = Objektnr
    ORDER BY b."Typ", b."Sequenz", b."ID";
$$;

-- One relation procedure per type, named in the type's Objekt row. typ 0 (relations) and typ 1
-- (export) give the same rows: the export filters on Aktiv itself.
CREATE PROCEDURE sp_get_Beziehungen_Berechtigung(KeyValue integer, typ integer, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM beziehungen_von('Berechtigung', KeyValue);
END $$;

CREATE PROCEDURE sp_get_Beziehungen_Funktionstelle(KeyValue integer, typ integer, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM beziehungen_von('Funktionstelle', KeyValue);
END $$;

CREATE PROCEDURE sp_get_Beziehungen_Personal(KeyValue integer, typ integer, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM beziehungen_von('Personal', KeyValue);
END $$;

CREATE PROCEDURE sp_get_Beziehungen_Plattform(KeyValue integer, typ integer, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM beziehungen_von('Plattform', KeyValue);
END $$;

CREATE PROCEDURE sp_get_Beziehungen_Server(KeyValue integer, typ integer, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM beziehungen_von('Server', KeyValue);
END $$;

CREATE PROCEDURE sp_get_Beziehungen_VerwaltungDurch(KeyValue integer, typ integer, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM beziehungen_von('VerwaltungDurch', KeyValue);
END $$;

CREATE PROCEDURE sp_get_Beziehungen_VerwaltungMit(KeyValue integer, typ integer, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM beziehungen_von('VerwaltungMit', KeyValue);
END $$;

INSERT INTO "Objekt" ("ObjektNr", "Bezeichnung", "Beschreibung", "Aktiv", "Stored_Proc_Beziehungen") VALUES
    (1, 'Berechtigung', 'Berechtigung', true, 'sp_get_Beziehungen_Berechtigung'),
    (2, 'Funktionstelle', 'Organisation', true, 'sp_get_Beziehungen_Funktionstelle'),
    (3, 'Personal', 'Personal', true, 'sp_get_Beziehungen_Personal'),
    (4, 'Plattform', 'Plattform', true, 'sp_get_Beziehungen_Plattform'),
    (5, 'Server', 'Server', true, 'sp_get_Beziehungen_Server'),
    (6, 'VerwaltungDurch', 'Verwaltung durch', true, 'sp_get_Beziehungen_VerwaltungDurch'),
    (7, 'VerwaltungMit', 'Verwaltung mit', true, 'sp_get_Beziehungen_VerwaltungMit');

-- Temporary permissions, one row per KeyValue.
CREATE TABLE "Temporaerberechtigung" (
    "KeyValue" integer PRIMARY KEY,
    "Beschreibung" varchar(1024),
    "Unterlagen" varchar(1024),
    "Bearbeiter" varchar(1024),
    "Kontakt" varchar(1024),
    "Termin" timestamp,
    "Mitarbeiternr" integer,
    "Datatype" integer,
    "Kontaktid" integer,
    "KontaktidSD" integer
);

CREATE PROCEDURE sp_set_Temporaerberechtigung(Beschreibung varchar, Unterlagen varchar, Bearbeiter varchar, Kontkat varchar, Termin timestamp, KeyValue integer, Mitarbeiternr integer, Datatype integer, Kontaktid integer, KontaktidSD integer)
LANGUAGE plpgsql AS $$
BEGIN
    INSERT INTO "Temporaerberechtigung" VALUES (KeyValue, Beschreibung, Unterlagen, Bearbeiter, Kontkat, Termin, Mitarbeiternr, Datatype, Kontaktid, KontaktidSD)
    ON CONFLICT ("KeyValue") DO UPDATE
    SET "Beschreibung" = EXCLUDED."Beschreibung", "Unterlagen" = EXCLUDED."Unterlagen", "Bearbeiter" = EXCLUDED."Bearbeiter",
        "Kontakt" = EXCLUDED."Kontakt", "Termin" = EXCLUDED."Termin", "Mitarbeiternr" = EXCLUDED."Mitarbeiternr",
        "Datatype" = EXCLUDED."Datatype", "Kontaktid" = EXCLUDED."Kontaktid", "KontaktidSD" = EXCLUDED."KontaktidSD";
END $$;

CREATE PROCEDURE sp_get_Temporaerberechtigung(KeyValue integer, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Temporaerberechtigung" t WHERE t."KeyValue" = sp_get_Temporaerberechtigung.KeyValue;
END $$;

CREATE PROCEDURE sp_get_Tempberechtigung(INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR SELECT * FROM "Temporaerberechtigung" ORDER BY "KeyValue";
END $$;

CREATE PROCEDURE sp_delete_Tempberechtigung(KeyValue integer, Mitarbeiternr integer)
LANGUAGE plpgsql AS $$
BEGIN
    DELETE FROM "Temporaerberechtigung" t WHERE t."KeyValue" = sp_delete_Tempberechtigung.KeyValue;
END $$;

-- Every row of the named table, ordered by the named column.
CREATE PROCEDURE sp_get_stammdaten(Mitarbeiternr integer, Tabelle varchar, Orderby varchar, INOUT result refcursor DEFAULT NULL)
LANGUAGE plpgsql AS $$
BEGIN
    OPEN result FOR EXECUTE format('SELECT * FROM %I ORDER BY %I', Tabelle, Orderby);
END $$;
