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

CREATE FUNCTION rppsp_USER_Roles_List_Select("user" uuid, AdminOnly boolean DEFAULT false, EncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "User" uuid, "Role" text, "Admin" boolean, "DateAdded" timestamp)
LANGUAGE sql AS $$
    SELECT ur.ID, ur."user", r.Role, ur.Admin, ur.DateAdded
    FROM tblUSER_ROLES ur JOIN tblROLES r ON r.ID = ur.Role
    WHERE ur."user" = $1 AND (NOT $2 OR ur.Admin)
    ORDER BY r.Role
$$;

CREATE FUNCTION rppsp_USER_Log_Detail_Insert("user" uuid, Machine text, Application text, Version text)
RETURNS void LANGUAGE sql AS $$
    INSERT INTO tblUSER_LOG ("user", Machine, Application, Version) VALUES ($1, $2, $3, $4)
$$;
