INSERT INTO PasswordLists (PasswordListID, Name) VALUES (1, 'Network'), (2, 'Infrastructure');

INSERT INTO Passwords (PasswordID, PasswordListID, Title) VALUES (1, 1, 'Core firewall admin'), (2, 2, 'Mail server root');

INSERT INTO Users (UserID, UserName, SiteLocation) VALUES
  (1, 'Zoe Turner', 'Head Office'), (2, 'Bob Jones', 'Branch Office'), (3, 'Alice Smith', 'Head Office'),
  (4, 'Yusuf Khan', 'Data Centre'), (5, 'Carol White', 'Branch Office');

INSERT INTO SecurityGroups (SecurityGroupID, Name, ADSecurityGroup, SiteLocation) VALUES
  (1, 'Domain Admins', TRUE, 'Head Office'), (2, 'Helpdesk', FALSE, 'Branch Office');

INSERT INTO PasswordACL (PasswordACLID, PasswordID, UserID, SecurityGroupID, Permissions, AccessExpiresAt, AccessExpiresOnPasswordChange, OneTimeAccess, AccessNotes) VALUES
  (1, 1, 1, NULL, 'V', NULL, FALSE, FALSE, 'Audits the rules every quarter'),
  (2, 1, 2, NULL, 'M', '2027-01-31 17:00:00', FALSE, FALSE, NULL),
  (3, 1, NULL, 1, 'M', NULL, TRUE, FALSE, NULL),
  (4, 1, NULL, 2, 'V', NULL, FALSE, TRUE, NULL),
  (5, 1, 3, NULL, 'V', NULL, FALSE, FALSE, ''),
  (6, 1, 4, NULL, 'M', NULL, FALSE, FALSE, NULL),
  (7, 1, 5, NULL, 'V', NULL, FALSE, FALSE, NULL),
  (8, 2, 2, NULL, 'M', NULL, FALSE, FALSE, NULL),
  (9, 2, NULL, 2, 'V', NULL, FALSE, FALSE, NULL);
