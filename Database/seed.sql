-- Rows the program needs to start and that no screen can enter: the schema version the data
-- layer checks, the roles the screens check, and the first administrator (user name
-- Admin.Strator, password Welcome1, stored as an Argon2id hash and salt, password version 2).
-- There is no licence row: the licence check reports that no licence is installed.
INSERT INTO tblSETTINGS (Setting, Value) VALUES ('Database_Version', '1.0.18.9');

INSERT INTO tblROLES (Role) VALUES
    ('Admin'), ('Costings'), ('Despatch'), ('Farming'), ('HR'), ('Labour'), ('Production'),
    ('Purchase'), ('QA'), ('Sales'), ('Settings'), ('Stock'), ('Supervisor');

INSERT INTO tblUSERS (ID, Username, Name, Enabled, Password, PasswordSalt, PasswordVersion)
VALUES ('00000000-0000-0000-0000-000000000001', 'Admin.Strator', 'Administrator', true,
        'lBzf2LJqOoGEvh8TriiqpV5zFBLcS+f/At48ZEVC9qQ=', 'VocZIeRXzoHYy0RbGxiCPg==', 2);

INSERT INTO tblUSER_ROLES ("user", Role, AddedBy, Admin)
SELECT '00000000-0000-0000-0000-000000000001', ID, '00000000-0000-0000-0000-000000000001', true FROM tblROLES;
