-- DalviTra.FieldLabour_Crop: one crop, the list, and a new or changed crop (returning its ID).
CREATE FUNCTION rppsp_FIELDLABOUR_CROP_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Name" text, "ExternalCode" text, "Enabled" boolean, "LastModified" timestamp,
               "LastModifiedBy" uuid)
LANGUAGE sql AS $$
    SELECT c.ID, c.Name, c.ExternalCode, c.Enabled, c.LastModified, c.LastModifiedBy FROM tblFIELDLABOUR_CROP c WHERE c.ID = $1
$$;

CREATE FUNCTION rppsp_FIELDLABOUR_CROP_List()
RETURNS TABLE ("ID" uuid, "Name" text, "External Code" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT c.ID, c.Name, coalesce(c.ExternalCode, ''), c.Enabled FROM tblFIELDLABOUR_CROP c ORDER BY c.Name
$$;

CREATE FUNCTION rppsp_FIELDLABOUR_CROP_Insert(LastModifiedBy uuid, Name text, ExternalCode text, Enabled boolean)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblFIELDLABOUR_CROP (LastModifiedBy, Name, ExternalCode, Enabled) VALUES ($1, $2, $3, $4) RETURNING ID
$$;

CREATE FUNCTION rppsp_FIELDLABOUR_CROP_Update(ID uuid, LastModifiedBy uuid, Name text, ExternalCode text, Enabled boolean)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblFIELDLABOUR_CROP c SET LastModifiedBy = $2, Name = $3, ExternalCode = $4, Enabled = $5, LastModified = now()
    WHERE c.ID = $1 RETURNING c.ID
$$;
