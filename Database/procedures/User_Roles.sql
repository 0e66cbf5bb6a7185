CREATE FUNCTION rppsp_USER_Roles_List_Select("user" uuid, AdminOnly boolean DEFAULT false, EncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "User" uuid, "Role" text, "Admin" boolean, "DateAdded" timestamp)
LANGUAGE sql AS $$
    SELECT ur.ID, ur."user", r.Role, ur.Admin, ur.DateAdded
    FROM tblUSER_ROLES ur JOIN tblROLES r ON r.ID = ur.Role
    WHERE ur."user" = $1 AND (NOT $2 OR ur.Admin)
    ORDER BY r.Role
$$;

CREATE FUNCTION rppsp_USER_Roles_Detail_Insert("user" uuid, Role uuid, AddedBy uuid, Admin boolean)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblUSER_ROLES ("user", Role, AddedBy, Admin) VALUES ($1, $2, $3, $4) RETURNING ID
$$;

CREATE FUNCTION rppsp_USER_Roles_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblUSER_ROLES WHERE tblUSER_ROLES.ID = $1
$$;
