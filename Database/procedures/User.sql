CREATE FUNCTION rppsp_USER_IDFromUsername_Select(Username text)
RETURNS TABLE ("ID" uuid) LANGUAGE sql AS $$
    SELECT ID FROM tblUSERS WHERE lower(tblUSERS.Username) = lower($1)
$$;

CREATE FUNCTION rppsp_USER_Detail_Select(ID uuid, EncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Username" text, "Name" text, "Enabled" boolean, "Password" text,
               "eMailAddress" text, "Field_User" boolean, "PasswordVersion" integer, "PasswordSalt" text)
LANGUAGE sql AS $$
    SELECT ID, Username, Name, Enabled, Password, eMailAddress, Field_User, PasswordVersion, PasswordSalt
    FROM tblUSERS WHERE tblUSERS.ID = $1
$$;

-- The user list: with Enabled true only the enabled users, else all of them; AlwaysInclude is
-- listed whatever its state. Role is taken and not used.
CREATE FUNCTION rppsp_USER_List_Select(Enabled boolean DEFAULT NULL, Role boolean DEFAULT NULL,
                                       AlwaysInclude uuid DEFAULT NULL, EncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Username" text, "Name" text, "eMail Address" text, "Field User" boolean, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT ID, Username, Name, eMailAddress, Field_User, tblUSERS.Enabled
    FROM tblUSERS
    WHERE tblUSERS.Enabled OR $1 IS NOT TRUE OR tblUSERS.ID = $3
    ORDER BY Username
$$;

-- A new user starts with the empty password the data layer passes; it sets the real one next.
CREATE FUNCTION rppsp_USER_Detail_Insert(Username text, Name text, Enabled boolean, eMailAddress text,
                                         Field_User boolean, Password text DEFAULT '', EncryptionKey text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblUSERS (Username, Name, Enabled, eMailAddress, Field_User, Password)
    VALUES ($1, coalesce($2, ''), $3, coalesce($4, ''), $5, coalesce($6, '')) RETURNING ID
$$;

CREATE FUNCTION rppsp_USER_Detail_Update(ID uuid, Username text, Name text, Enabled boolean, eMailAddress text,
                                         Field_User boolean, EncryptionKey text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblUSERS SET Username = $2, Name = coalesce($3, ''), Enabled = $4,
        eMailAddress = coalesce($5, ''), Field_User = $6
    WHERE tblUSERS.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_USER_Password_Update(ID uuid, Password text, PasswordSalt text DEFAULT '', PasswordVersion integer DEFAULT 2)
RETURNS boolean LANGUAGE sql AS $$
    UPDATE tblUSERS SET Password = $2, PasswordSalt = coalesce($3, ''), PasswordVersion = $4
    WHERE tblUSERS.ID = $1 RETURNING true
$$;

-- The user's roles go with it; a user that other records refer to (its log-ons, say) stays, and
-- the foreign key error tells the data layer to disable it instead.
CREATE FUNCTION rppsp_USER_Details_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblUSER_ROLES WHERE tblUSER_ROLES."user" = $1;
    DELETE FROM tblUSERS WHERE tblUSERS.ID = $1;
$$;

CREATE FUNCTION rppsp_USER_Log_Detail_Insert("user" uuid, Machine text, Application text, Version text)
RETURNS void LANGUAGE sql AS $$
    INSERT INTO tblUSER_LOG ("user", Machine, Application, Version) VALUES ($1, $2, $3, $4)
$$;

-- Who logged on, where and with what, newest first.
CREATE FUNCTION rppsp_USER_Log_List()
RETURNS TABLE ("Logged On" timestamp, "Username" text, "Name" text, "Machine" text, "Application" text, "Version" text)
LANGUAGE sql AS $$
    SELECT l.LoggedOn, u.Username, u.Name, l.Machine, l.Application, l.Version
    FROM tblUSER_LOG l JOIN tblUSERS u ON u.ID = l."user"
    ORDER BY l.LoggedOn DESC
$$;
