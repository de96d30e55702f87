-- Stand-in for the directory's accounts: the users that stubs/htpasswd signs in.
INSERT INTO users (UserID, UserName, FirstName, Surname, UserCultureInfo, ExpiryDate, ExpiryType) VALUES
  (1, 'admin', 'Alex', 'Admin', NULL, NULL, NULL),
  (2, 'admin.de', 'Dana', 'Berger', 'de-DE', NULL, NULL),
  (3, 'guest', 'Gil', 'Guest', NULL, NULL, NULL),
  (4, 'jsmith', 'Jo', 'Smith', NULL, '2027-01-31 17:30', 'Disable');
INSERT INTO securityadminroles (UserID, RoleName) VALUES (1, 'PS User Accounts'), (2, 'PS User Accounts'), (3, 'Auditing');
