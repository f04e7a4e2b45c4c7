CREATE TABLE PasswordLists (
  PasswordListID INT AUTO_INCREMENT PRIMARY KEY,
  Name VARCHAR(255) NOT NULL
);

CREATE TABLE Passwords (
  PasswordID INT AUTO_INCREMENT PRIMARY KEY,
  PasswordListID INT NOT NULL REFERENCES PasswordLists (PasswordListID),
  Title VARCHAR(255) NOT NULL
);

CREATE TABLE Users (
  UserID INT AUTO_INCREMENT PRIMARY KEY,
  UserName VARCHAR(255) NOT NULL,
  SiteLocation VARCHAR(255) NOT NULL
);

CREATE TABLE SecurityGroups (
  SecurityGroupID INT AUTO_INCREMENT PRIMARY KEY,
  Name VARCHAR(255) NOT NULL,
  ADSecurityGroup BOOLEAN NOT NULL,
  SiteLocation VARCHAR(255) NOT NULL
);

-- One access entry gives either a user or a security group access to a password.
CREATE TABLE PasswordACL (
  PasswordACLID INT AUTO_INCREMENT PRIMARY KEY,
  PasswordID INT NOT NULL REFERENCES Passwords (PasswordID),
  UserID INT NULL REFERENCES Users (UserID),
  SecurityGroupID INT NULL REFERENCES SecurityGroups (SecurityGroupID),
  Permissions CHAR(1) NOT NULL,
  AccessExpiresAt DATETIME NULL,
  AccessExpiresOnPasswordChange BOOLEAN NOT NULL DEFAULT FALSE,
  OneTimeAccess BOOLEAN NOT NULL DEFAULT FALSE,
  AccessNotes TEXT NULL
);
