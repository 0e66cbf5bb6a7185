-- DalviTra.Plugin: the plugins to choose from, the enabled ones only when Enabled, of one type when
-- Type is given.
CREATE FUNCTION rppsp_Plugin_List(Enabled boolean, Type text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Code" text, "Name" text, "Type" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT p.ID, p.Code, p.Name, p.Type, p.Enabled FROM tblPLUGIN p
    WHERE (p.Enabled OR NOT $1) AND ($2 IS NULL OR p.Type = $2)
    ORDER BY p.Name
$$;

CREATE FUNCTION rppsp_PLUGIN_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Code" text, "Name" text, "Type" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT p.ID, p.Code, p.Name, p.Type, p.Enabled FROM tblPLUGIN p WHERE p.ID = $1
$$;
