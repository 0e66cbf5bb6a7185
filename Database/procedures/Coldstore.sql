-- DalviTra.Coldstore, in its plainest form: the enabled (or all) cold stores, of one site when given.
CREATE FUNCTION rppsp_ColdStore_Header_List_Select(Enabled boolean, Site uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Code" text, "Name" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT c.ID, c.Code, c.Name, c.Enabled FROM tblCOLDSTORE_HEADER c
    WHERE (c.Enabled OR NOT $1) AND ($2 IS NULL OR c.Site = $2)
    ORDER BY c.Name
$$;
