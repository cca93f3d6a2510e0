-- Sample users for the user file (schema: src/Data/InFoDatUsers.sql). Passwords are plain text, as the log-on compares them.
INSERT INTO Users(UserName, FullName, Password) VALUES
 ('admin', 'Site Administrator', 'admin2015'),
 ('jdoe', 'Jane Doe', 'forest2015');
INSERT INTO UserRoles(UserName, RoleName) VALUES
 ('admin', 'SuperAdministrator'), ('admin', 'Administrative'),
 ('jdoe', 'User');
