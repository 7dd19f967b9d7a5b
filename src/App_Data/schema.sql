CREATE DATABASE IF NOT EXISTS passwords;
CREATE USER IF NOT EXISTS 'passwords'@'localhost' IDENTIFIED BY 'passwords';
GRANT ALL PRIVILEGES ON passwords.* TO 'passwords'@'localhost';
USE passwords;

-- A record is checked out while its CheckInTime is still ahead.
CREATE TABLE IF NOT EXISTS Passwords (
  PasswordID INT NOT NULL PRIMARY KEY,
  CheckedOutBy VARCHAR(100) NULL,
  CheckInTime DATETIME NULL
);

CREATE TABLE IF NOT EXISTS AuditTrail (
  AuditID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  PasswordID INT NOT NULL,
  PasswordListID INT NULL,
  LinkID INT NULL,
  UserID VARCHAR(100) NULL,
  Reason VARCHAR(100) NULL,
  AuditDate DATETIME NOT NULL
);
