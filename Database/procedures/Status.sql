-- DalviTra.Status: one status by ID or by code and type (in any case), and the statuses of a type.
CREATE FUNCTION rppsp_STATUS_Detail_Select(ID uuid DEFAULT NULL, Code text DEFAULT NULL, Type text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Code" text, "Type" text, "Display" text, "SortOrder" integer)
LANGUAGE sql AS $$
    SELECT s.ID, s.Code, s.Type, s.Display, s.SortOrder FROM tblSTATUS s
    WHERE s.ID = $1 OR ($1 IS NULL AND upper(s.Code) = upper($2) AND upper(s.Type) = upper($3))
$$;

CREATE FUNCTION rppsp_STATUS_List_Select(Type text)
RETURNS TABLE ("ID" uuid, "Code" text, "Type" text, "Display" text, "SortOrder" integer)
LANGUAGE sql AS $$
    SELECT s.ID, s.Code, s.Type, s.Display, s.SortOrder FROM tblSTATUS s
    WHERE upper(s.Type) = upper($1) ORDER BY s.SortOrder, s.Display
$$;
