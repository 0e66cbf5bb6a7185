CREATE FUNCTION rppsp_FARM_List_Select(Supplier uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Farm" text, "Name" text, "Enabled" boolean, "Supplier" uuid)
LANGUAGE sql AS $$
    SELECT f.ID, f.Farm, f.Name, f.Enabled, f.Supplier
    FROM tblFARM f WHERE $1 IS NULL OR f.Supplier = $1
    ORDER BY f.Name
$$;

CREATE FUNCTION rppsp_FARM_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Farm" text, "Name" text, "Enabled" boolean, "Supplier" uuid)
LANGUAGE sql AS $$
    SELECT f.ID, f.Farm, f.Name, f.Enabled, f.Supplier FROM tblFARM f WHERE f.ID = $1
$$;

CREATE FUNCTION rppsp_FARM_Update(ID uuid, Farm text, Name text, Enabled boolean, Supplier uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblFARM SET Farm = $2, Name = $3, Enabled = $4, Supplier = $5 WHERE tblFARM.ID = $1 RETURNING ID
$$;
