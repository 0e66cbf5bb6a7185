CREATE FUNCTION rppsp_COUNTRY_List_Select(Enabled boolean)
RETURNS TABLE ("ID" uuid, "Country" text, "ISO2" text, "ISO3" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT c.ID, c.Country, c.ISO2, c.ISO3, c.Enabled
    FROM tblCOUNTRY c WHERE c.Enabled OR NOT $1
    ORDER BY c.Country
$$;

CREATE FUNCTION rppsp_COUNTRY_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Country" text, "ISO2" text, "ISO3" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT c.ID, c.Country, c.ISO2, c.ISO3, c.Enabled FROM tblCOUNTRY c WHERE c.ID = $1
$$;

CREATE FUNCTION rppsp_COUNTRY_Detail_Update(ID uuid, Enabled boolean)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblCOUNTRY SET Enabled = $2 WHERE tblCOUNTRY.ID = $1 RETURNING ID
$$;
