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
