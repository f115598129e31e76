-- Rows that the libraries' example and the database tests put into the SQL Server stand-in (stubs/) at its start.
INSERT INTO tblDepartment VALUES (10, 'Engineering');
INSERT INTO tblOrgLevel VALUES (2, 'Manager');
INSERT INTO tblAssocType VALUES (1, 'Employee');
INSERT INTO tblAssociate (associateID, userID, firstName, lastName, email, notes, orgLevel, assocType, deptId, assocSupervisor, assocStatus)
  VALUES (100, 'jboss', 'Jane', 'Boss', 'jane@example.com', NULL, 2, 1, 10, NULL, 'A'),
         (101, 'bsub', 'Bob', 'Sub', 'bob@example.com', 'n', 1, 1, 10, 100, 'A'),
         (102, 'csub', 'Cy', 'Sub', NULL, NULL, NULL, NULL, NULL, 100, 'I');
INSERT INTO tblSystem VALUES (1, 'PassCache', 'Password cache', '1.0', 'a', '2024-01-02 00:00:00', NULL, 'SERIALGEN1');
INSERT INTO tblRole VALUES (1, 'Administrator', 'ADM', 'All rights');
INSERT INTO tblSystemRole (systemId, roleId) VALUES (1, 1);
INSERT INTO tblUserSystemRoles VALUES (100, 1);
