-- InFoDat user file schema (SQLite; the file keeps its .bofrp name and is opened through the System.Data.OleDb stand-in).
-- Log-on reads Users and UserRoles; the password change writes InFoDatUsers, which stands over Users.
-- Text compares case-insensitively, as in Jet.

CREATE TABLE Users(UserName TEXT COLLATE NOCASE PRIMARY KEY, FullName TEXT COLLATE NOCASE, Password TEXT COLLATE NOCASE);
CREATE TABLE UserRoles(
 UserName TEXT COLLATE NOCASE NOT NULL REFERENCES Users(UserName), RoleName TEXT COLLATE NOCASE NOT NULL,
 PRIMARY KEY(UserName, RoleName));

CREATE VIEW InFoDatUsers AS SELECT UserName, FullName, Password FROM Users;
CREATE TRIGGER InFoDatUsers_Update INSTEAD OF UPDATE ON InFoDatUsers
BEGIN
 UPDATE Users SET UserName = NEW.UserName, FullName = NEW.FullName, Password = NEW.Password WHERE UserName = OLD.UserName;
END;
