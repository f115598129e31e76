-- A stand-in for SQL Server for this project's tests and example: the stored procedures that the
-- libraries call, each under a "-- PROCEDURE name" line, as SQLite statements separated by ";".
-- A procedure's parameters are the @names its statements use; a caller must pass each of them
-- and no other. "RETURN expr" sets the return status that callers read as @RETURN_VALUE.

-- Catalogue (WeltaRoMgr)
-- PROCEDURE spBrarimexSelDatabaseByName
SELECT * FROM tblDatabase WHERE databaseName = @databaseName;
-- PROCEDURE spBrarimexSelDatabaseById
SELECT * FROM tblDatabase WHERE databaseId = @databaseId;

-- Users (brarimexUser through BrarimexUserDb, WeltaRoMgr.AssocId)
-- PROCEDURE spBrarimexSelUserById
SELECT * FROM tblAssociate WHERE userID = @UserId;
-- PROCEDURE spBrarimexSelUserByNumber
SELECT * FROM tblAssociate WHERE associateID = @UserId;
-- WeltaRoMgr.GetUserId passes the associate number as @userId.
-- PROCEDURE spBrarimexSelUserByName
SELECT * FROM tblAssociate WHERE associateID = @userId;
-- PROCEDURE spBrarimexSelAllUsers
SELECT * FROM tblAssociate ORDER BY associateID;
-- PROCEDURE spBrarimexSelAllUsersForStatus
SELECT * FROM tblAssociate WHERE assocStatus = @assocStatus ORDER BY associateID;
-- PROCEDURE spBrarimexSelSubordinates
SELECT * FROM tblAssociate WHERE assocSupervisor = @assocID ORDER BY associateID;
-- PROCEDURE spBrarimexSelRolesForUser
SELECT * FROM tblUserSystemRoles WHERE associateId = @assocId ORDER BY systemRoleKey;
-- PROCEDURE spBrarimexSelOrgLevelById
SELECT levelName FROM tblOrgLevel WHERE levelId = @levelId;
-- PROCEDURE spBrarimexSelDeptNameById
SELECT deptName FROM tblDepartment WHERE deptId = @deptID;
-- PROCEDURE spBrarimexSelAssocTypeById
SELECT assocTypeDescrip FROM tblAssocType WHERE assocTypeId = @deptID;

-- Applications (BrarimexApplicationDb, quaroVioManager)
-- PROCEDURE spBrarimexSelAllSystems
SELECT * FROM tblSystem ORDER BY systemId;
-- PROCEDURE spBrarimexSelSystemById
SELECT * FROM tblSystem WHERE systemId = @systemId;

-- Roles (BrarimexRoleDb; brarimexRole.Persist)
-- PROCEDURE spBrarimexSelAllRoles
SELECT * FROM tblRole ORDER BY roleId;
-- PROCEDURE spBrarimexSelRole
SELECT * FROM tblRole WHERE roleId = @roleIdIn;
-- PROCEDURE spBrarimexInsertRole
INSERT INTO tblRole (roleId, roleName, roleAbbrev, roleSynopsis)
    VALUES (@roleId, @roleName, @roleAbbrev, @roleSynopsis);
RETURN @roleId;
-- PROCEDURE spBrarimexUpdateRole
UPDATE tblRole SET roleName = @roleName, roleAbbrev = @roleAbbrev, roleSynopsis = @roleSynopsis
    WHERE roleId = @roleId;

-- Roles within an application (BrarimexSystemRoleDb; BrarimexSystemRole.Persist)
-- PROCEDURE spBrarimexSelRolesForSystem
SELECT * FROM tblSystemRole WHERE systemId = @systemIdIn ORDER BY roleId;
-- PROCEDURE spBrarimexSelSystemRole
SELECT * FROM tblSystemRole WHERE systemRoleKey = @sysRoleKey;
-- PROCEDURE spBrarimexSelRoleForSystem
SELECT * FROM tblSystemRole WHERE systemId = @systemIdIn AND roleId = @roleIdIn;
-- A key of 0 is a new row; an existing key or application/role pair is a duplicate (2627), and
-- the update then finds the row by its key, or by the pair when the key is 0.
-- PROCEDURE spBrarimexInsertSystemRole
INSERT INTO tblSystemRole (systemRoleKey, systemId, roleId) VALUES (NULLIF(@systemRoleKey, 0), @systemId, @roleId);
RETURN last_insert_rowid();
-- PROCEDURE spBrarimexUpdateSystemRole
UPDATE tblSystemRole SET systemId = @systemId, roleId = @roleId
    WHERE systemRoleKey = @systemRoleKey OR (@systemRoleKey = 0 AND systemId = @systemId AND roleId = @roleId);

-- Registration keys (brarimexSystemRegistrationManager)
-- PROCEDURE spBrarimexInsertKeyRegistration
INSERT INTO tblRegisteredKeys (systemId, custEmail, serialKey) VALUES (@systemId, @custEmail, @serialKey);
-- PROCEDURE spBrarimexUpdateKeyRegistration
UPDATE tblRegisteredKeys SET serialKey = @serialKey WHERE systemId = @systemId AND custEmail = @custEmail;
-- PROCEDURE spBrarimexDeleteKeyRegistration
DELETE FROM tblRegisteredKeys WHERE systemId = @systemId AND custEmail = @custEmail;
-- PROCEDURE spBrarimexSelKeyRegistration
SELECT * FROM tblRegisteredKeys WHERE systemId = @systemId AND custEmail = @custEmail;
-- PROCEDURE spBrarimexSelKeyRegistrationsBySystem
SELECT * FROM tblRegisteredKeys WHERE systemId = @systemId ORDER BY custEmail;
-- PROCEDURE spBrarimexSelAllKeyRegistration
SELECT * FROM tblRegisteredKeys ORDER BY systemId, custEmail;

-- Validation log (BrarimexValidate.Persist): the new key comes back as the return status.
-- PROCEDURE spBrarimexInsertValidation
INSERT INTO tblValidation (validationKey, errorCode, moduleId, errorDescription, suggestedSolution,
        process, errorDate, errorTime, otherInfo)
    VALUES (NULLIF(@validationKey, 0), @errorCode, @moduleId, @errorDescription, @suggestedSolution,
        @process, todate(@errorDate), @errorTime, @otherInfo);
RETURN last_insert_rowid();

-- Error log (BrarimexErrorLogDb)
-- PROCEDURE spInsertError
INSERT INTO tblErrorLog (errorCode, errorField, errorSuggestion, errorMessage, errorDate)
    VALUES (@errorCode, @errorField, @errorSuggestion, @errorMessage, todate(@errorDate));
RETURN last_insert_rowid();
-- PROCEDURE spDeleteError
DELETE FROM tblErrorLog WHERE errorLogId = @errorLogId;
-- PROCEDURE spBrarimexSelErrorById
SELECT * FROM tblErrorLog WHERE errorLogId = @errorId;
-- PROCEDURE spBrarimexSelErrorsByDate
SELECT * FROM tblErrorLog WHERE date(errorDate) = date(@dateIn) ORDER BY errorLogId;
-- PROCEDURE spBrarimexSelErrorsByDateRange
SELECT * FROM tblErrorLog WHERE date(errorDate) BETWEEN date(@startDate) AND date(@endDate) ORDER BY errorLogId;
-- PROCEDURE spBrarimexSelErrorsByCode
SELECT * FROM tblErrorLog WHERE errorCode = @errorCode ORDER BY errorLogId;

-- Exception log: BrarimexErrorLogDb (quaroVio) and BrarimexDataExceptionDb (common) write the
-- same table. Dates may come as short date strings; todate stores them as dates.
-- PROCEDURE spInsertException spBrarimexInsertException
INSERT INTO tblExceptionLog (exceptionDate, exceptionTime, exceptionType, exceptionModule,
        exceptionFunction, exceptionCode, exceptionIdentifier, exceptionMisc, displayTitle,
        displaySuggestion, exceptionMessage, exceptionTrace, exceptionSource)
    VALUES (todate(@exceptionDate), @exceptionTime, @exceptionType, @exceptionModule,
        @exceptionFunction, @exceptionCode, @exceptionIdentifier, @exceptionMisc, @displayTitle,
        @displaySuggestion, @exceptionMessage, @exceptionTrace, @exceptionSource);
RETURN last_insert_rowid();
-- PROCEDURE spDeleteException
DELETE FROM tblExceptionLog WHERE exceptionKey = @exceptionKey;
-- PROCEDURE spBrarimexSelExceptionByKey
SELECT * FROM tblExceptionLog WHERE exceptionKey = @exceptionKey;
-- PROCEDURE spBrarimexSelExceptionsByDate
SELECT * FROM tblExceptionLog WHERE date(exceptionDate) = date(@dateIn) ORDER BY exceptionKey;
-- PROCEDURE spBrarimexSelExceptionsByDateRange
SELECT * FROM tblExceptionLog WHERE date(exceptionDate) BETWEEN date(@startDate) AND date(@endDate)
    ORDER BY exceptionKey;
-- PROCEDURE spBrarimexSelExceptionsByCode
SELECT * FROM tblExceptionLog WHERE exceptionCode = @exceptionCode ORDER BY exceptionKey;
-- PROCEDURE spBrarimexSelExceptionByIdentifier
SELECT * FROM tblExceptionLog WHERE exceptionIdentifier = @exceptionIdentifier;
