CREATE FUNCTION rppsp_VEHICLE_List_Select(Enabled boolean)
RETURNS TABLE ("ID" uuid, "Registration" text, "Description" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT v.ID, v.Registration, v.Description, v.Enabled
    FROM tblVEHICLE v WHERE v.Enabled OR NOT $1
    ORDER BY v.Registration
$$;

CREATE FUNCTION rppsp_VEHICLE_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Registration" text, "Description" text, "Enabled" boolean, "LastModifiedBy" uuid)
LANGUAGE sql AS $$
    SELECT v.ID, v.Registration, v.Description, v.Enabled, v.LastModifiedBy
    FROM tblVEHICLE v WHERE v.ID = $1
$$;

CREATE FUNCTION rppsp_VEHICLE_Detail_Insert(Registration text, Description text, LastModifiedBy uuid, Enabled boolean)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblVEHICLE (Registration, Description, LastModifiedBy, Enabled)
    VALUES ($1, $2, $3, $4) RETURNING ID
$$;

CREATE FUNCTION rppsp_VEHICLE_Detail_Update(ID uuid, Registration text, Description text, LastModifiedBy uuid, Enabled boolean)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblVEHICLE SET Registration = $2, Description = $3, LastModifiedBy = $4, Enabled = $5,
        LastModified = now()
    WHERE tblVEHICLE.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_VEHICLE_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblVEHICLE WHERE tblVEHICLE.ID = $1
$$;
