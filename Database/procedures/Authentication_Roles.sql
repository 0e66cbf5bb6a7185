-- Every role a user can be given.
CREATE FUNCTION rppsp_USER_AuthenticationRoles_List_Select()
RETURNS TABLE ("ID" uuid, "Role" text) LANGUAGE sql AS $$
    SELECT ID, Role FROM tblROLES ORDER BY Role
$$;
