CREATE FUNCTION rppsp_REGION_List_Select(Country uuid, Enabled boolean)
RETURNS TABLE ("ID" uuid, "Country" uuid, "Region" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT r.ID, r.Country, r.Region, r.Enabled
    FROM tblREGION r WHERE r.Country = $1 AND (r.Enabled OR NOT $2)
    ORDER BY r.Region
$$;

CREATE FUNCTION rppsp_REGION_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Country" uuid, "Region" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT r.ID, r.Country, r.Region, r.Enabled FROM tblREGION r WHERE r.ID = $1
$$;

CREATE FUNCTION rppsp_REGION_Detail_Insert(Country uuid, Enabled boolean, Region text)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblREGION (Country, Enabled, Region) VALUES ($1, $2, $3) RETURNING ID
$$;

CREATE FUNCTION rppsp_REGION_Detail_Update(ID uuid, Country uuid, Enabled boolean, Region text)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblREGION SET Country = $2, Enabled = $3, Region = $4 WHERE tblREGION.ID = $1 RETURNING ID
$$;

-- A region stays (suppliers and consignments keep pointing at it): deleting disables it, as the
-- screen then tells the user.
CREATE FUNCTION rppsp_REGION_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    UPDATE tblREGION SET Enabled = false WHERE tblREGION.ID = $1
$$;
