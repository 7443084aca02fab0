CREATE TABLE Users (pId TEXT PRIMARY KEY, Username TEXT NOT NULL, ApplicationName TEXT NOT NULL, Email TEXT,
  Comment TEXT, Password TEXT NOT NULL, PasswordQuestion TEXT, PasswordAnswer TEXT, IsApproved INTEGER,
  LastActivityDate DATETIME, LastLoginDate DATETIME, LastPasswordChangedDate DATETIME, CreationDate DATETIME,
  IsLockedOut INTEGER, LastLockedOutDate DATETIME, FailedPasswordAttemptCount INTEGER,
  FailedPasswordAttemptWindowStart DATETIME, FailedPasswordAnswerAttemptCount INTEGER,
  FailedPasswordAnswerAttemptWindowStart DATETIME);
CREATE TABLE Roles (Rolename TEXT NOT NULL, ApplicationName TEXT NOT NULL, PRIMARY KEY (Rolename, ApplicationName));
CREATE TABLE UsersInRoles (Username TEXT NOT NULL, Rolename TEXT NOT NULL, ApplicationName TEXT NOT NULL,
  PRIMARY KEY (Username, Rolename, ApplicationName));
INSERT INTO Roles VALUES ('Administrator', '/'), ('Dabeek', '/');
