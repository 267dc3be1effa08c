-- stubs/SqlServer: the SQL Server stand-in's database, loaded when it starts. SQLite's dialect:
-- each schema is an attached database, so that dbo.Person and CDC_OBRISANO.DBO_Person keep the
-- names the project uses.
ATTACH DATABASE ':memory:' AS dbo;
ATTACH DATABASE ':memory:' AS CDC_OBRISANO;
ATTACH DATABASE ':memory:' AS sys;

-- As SQL Server's catalog view: ENABLE and DISABLE TRIGGER set is_disabled.
CREATE TABLE sys.triggers (name nvarchar(128) NOT NULL, is_disabled bit NOT NULL);
-- The stand-in's own store of the column descriptions that fn_listextendedproperty lists.
CREATE TABLE sys.extended_properties (schema_name nvarchar(128), table_name nvarchar(128), objname nvarchar(128), name nvarchar(128), value nvarchar(3750));

CREATE TABLE dbo.Person (
    ID integer PRIMARY KEY,
    FirstName nvarchar(50) NOT NULL,
    LastName nvarchar(50) NOT NULL,
    EmailAddress nvarchar(50),
    Phone nvarchar(25)
);
-- Phone has no description.
INSERT INTO sys.extended_properties VALUES
    ('dbo', 'Person', 'ID', 'MS_Description', 'Person ID'),
    ('dbo', 'Person', 'FirstName', 'MS_Description', 'First name'),
    ('dbo', 'Person', 'LastName', 'MS_Description', 'Last name'),
    ('dbo', 'Person', 'EmailAddress', 'MS_Description', 'E-mail address');

-- The capture table: ID is the bigint identity.
CREATE TABLE CDC_OBRISANO.DBO_Person (
    ID integer PRIMARY KEY AUTOINCREMENT,
    APP_USER nvarchar(128) NOT NULL,
    DATETIME_WHEN_DELETE datetime NOT NULL,
    WKS_NAME nvarchar(128) NOT NULL,
    DB_USER_NAME nvarchar(128) NOT NULL,
    ORIGINAL_ROW ntext
);

-- The capture trigger: each row deleted from dbo.Person, as <D column="value" .../>, with the
-- session's login and host, while sys.triggers has it enabled.
INSERT INTO sys.triggers VALUES ('CDC_dbo_Person_CDC_OBRISANO', 0);
CREATE TEMP TRIGGER CDC_dbo_Person_CDC_OBRISANO AFTER DELETE ON dbo.Person
WHEN (SELECT is_disabled FROM sys.triggers WHERE name = 'CDC_dbo_Person_CDC_OBRISANO') = 0
BEGIN
    INSERT INTO DBO_Person (APP_USER, DATETIME_WHEN_DELETE, WKS_NAME, DB_USER_NAME, ORIGINAL_ROW)
    VALUES (SUSER_SNAME(), strftime('%Y-%m-%d %H:%M:%S.000', 'now', 'localtime'), HOST_NAME(), SUSER_SNAME(),
        '<D ID="' || OLD.ID || '"'
        || ifnull(' FirstName="' || replace(replace(replace(OLD.FirstName, '&', '&amp;'), '<', '&lt;'), '"', '&quot;') || '"', '')
        || ifnull(' LastName="' || replace(replace(replace(OLD.LastName, '&', '&amp;'), '<', '&lt;'), '"', '&quot;') || '"', '')
        || ifnull(' EmailAddress="' || replace(replace(replace(OLD.EmailAddress, '&', '&amp;'), '<', '&lt;'), '"', '&quot;') || '"', '')
        || ifnull(' Phone="' || replace(replace(replace(OLD.Phone, '&', '&amp;'), '<', '&lt;'), '"', '&quot;') || '"', '')
        || '/>');
END;

INSERT INTO dbo.Person (ID, FirstName, LastName, EmailAddress, Phone) VALUES
    (1, 'Ken', 'Sanchez', 'ken0@adventure-works.com', '697-555-0142'),
    (2, 'Terri', 'Duffy', 'terri0@adventure-works.com', '819-555-0175'),
    (3, 'Roberto', 'Tamburello', 'roberto0@adventure-works.com', '212-555-0187'),
    (4, 'Rob', 'Walters', 'rob0@adventure-works.com', '612-555-0100'),
    (5, 'Gail', 'Erickson', 'gail0@adventure-works.com', NULL),
    (6, 'Jossef', 'Goldberg', 'jossef0@adventure-works.com', '122-555-0189'),
    (7, 'Dylan', 'Miller', 'dylan0@adventure-works.com', '181-555-0156'),
    (8, 'Diane', 'Margheim', 'diane1@adventure-works.com', '815-555-0138');

-- So that the viewer has rows to show.
DELETE FROM dbo.Person WHERE ID IN (2, 5, 7);
