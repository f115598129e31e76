-- A stand-in for SQL Server for this project's tests and example: the tables behind the stored
-- procedures (SQLite). The databases quaroVio, common and crmv2 share them. All start empty but
-- the catalogue, whose servers are this stand-in itself (@server is "127.0.0.1,PORT").

-- Catalogue read by WeltaRoMgr (spBrarimexSelDatabaseByName / ById).
CREATE TABLE tblDatabase (
    databaseId INT PRIMARY KEY,
    databaseName TEXT COLLATE NOCASE NOT NULL UNIQUE,
    databaseDevServer TEXT,
    databaseProdServer TEXT);
INSERT INTO tblDatabase VALUES (1, 'quaroVio', @server, @server);
INSERT INTO tblDatabase VALUES (2, 'common', @server, @server);
INSERT INTO tblDatabase VALUES (3, 'crmv2', @server, @server);

-- Users (brarimexUser, WeltaRoMgr.AssocId) and their lookups.
CREATE TABLE tblAssociate (
    associateID INT PRIMARY KEY,
    userID TEXT COLLATE NOCASE NOT NULL UNIQUE,
    firstName TEXT,
    lastName TEXT,
    email TEXT,
    notes TEXT,
    orgLevel INT,
    assocType INT,
    deptId INT,
    assocSupervisor INT,
    assocStatus TEXT);
CREATE TABLE tblDepartment (deptId INT PRIMARY KEY, deptName TEXT);
CREATE TABLE tblOrgLevel (levelId INT PRIMARY KEY, levelName TEXT);
CREATE TABLE tblAssocType (assocTypeId INT PRIMARY KEY, assocTypeDescrip TEXT);

-- Applications (BrarimexApplication, quaroVioManager).
CREATE TABLE tblSystem (
    systemId INT PRIMARY KEY,
    systemName TEXT,
    systemDescription TEXT,
    systemVersion TEXT,
    systemRelease TEXT,
    systemImplementDate DATETIME,
    systemRemovalDate DATETIME,
    systemSerialGen TEXT);

-- Roles, roles within an application, and the users' system roles.
CREATE TABLE tblRole (roleId INT PRIMARY KEY, roleName TEXT, roleAbbrev TEXT, roleSynopsis TEXT);
CREATE TABLE tblSystemRole (
    systemRoleKey INTEGER PRIMARY KEY AUTOINCREMENT,
    systemId INT NOT NULL,
    roleId INT NOT NULL,
    UNIQUE (systemId, roleId));
CREATE TABLE tblUserSystemRoles (
    associateId INT NOT NULL,
    systemRoleKey INT NOT NULL,
    PRIMARY KEY (associateId, systemRoleKey));

-- Registration keys (brarimexSystemRegistrationManager).
CREATE TABLE tblRegisteredKeys (
    systemId BIGINT NOT NULL,
    custEmail TEXT COLLATE NOCASE NOT NULL,
    serialKey TEXT,
    PRIMARY KEY (systemId, custEmail));

-- Validation log (BrarimexValidate.Persist, database crmv2).
CREATE TABLE tblValidation (
    validationKey INTEGER PRIMARY KEY AUTOINCREMENT,
    errorCode BIGINT,
    moduleId INT,
    errorDescription TEXT,
    suggestedSolution TEXT,
    process TEXT,
    errorDate DATETIME,
    errorTime TEXT,
    otherInfo TEXT);

-- Error and exception logs (BrarimexErrorLogDb, BrarimexDataExceptionDb).
CREATE TABLE tblErrorLog (
    errorLogId INTEGER PRIMARY KEY AUTOINCREMENT,
    errorCode INT,
    errorField TEXT,
    errorSuggestion TEXT,
    errorMessage TEXT,
    errorDate DATETIME);
CREATE TABLE tblExceptionLog (
    exceptionKey INTEGER PRIMARY KEY AUTOINCREMENT,
    exceptionDate DATETIME,
    exceptionTime TEXT,
    exceptionType TEXT,
    exceptionModule TEXT,
    exceptionFunction TEXT,
    exceptionCode INT,
    exceptionIdentifier TEXT,
    exceptionMisc TEXT,
    displayTitle TEXT,
    displaySuggestion TEXT,
    exceptionMessage TEXT,
    exceptionTrace TEXT,
    exceptionSource TEXT);
