-- Enabled true lists enabled fields only; Supplier narrows the list when given.
CREATE FUNCTION rppsp_FIELD_List_Select(Enabled boolean, Supplier uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Field" text, "Name" text, "Location" text, "Farm" text, "Acreage" numeric,
               "External Code" text, "Enabled" boolean, "LastModifiedOn" timestamp, "LastModifiedBy" text,
               "CreatedOn" timestamp)
LANGUAGE sql AS $$
    SELECT f.ID, f.Field, f.Name, f.Location, fa.Name, f.Acreage, f.ExternalCode, f.Enabled,
           f.LastModifiedOn, u.Name, f.CreatedOn
    FROM tblFIELD f
    LEFT JOIN tblFARM fa ON fa.ID = f.FarmID
    LEFT JOIN tblUSERS u ON u.ID = f.LastModifiedBy
    WHERE (f.Enabled OR NOT $1) AND ($2 IS NULL OR f.Supplier = $2)
    ORDER BY f.Field
$$;

-- By ID, or by external code when no ID is given (a new field sends neither and finds nothing).
CREATE FUNCTION rppsp_FIELD_Detail_Select(ID uuid DEFAULT NULL, ExternalCode text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Field" text, "Name" text, "Enabled" boolean, "Location" text, "LastModifiedBy" uuid,
               "Acreage" numeric, "ExternalCode" text, "Supplier" uuid, "FarmID" uuid)
LANGUAGE sql AS $$
    SELECT f.ID, f.Field, f.Name, f.Enabled, f.Location, f.LastModifiedBy, f.Acreage, f.ExternalCode,
           f.Supplier, f.FarmID
    FROM tblFIELD f WHERE f.ID = $1 OR ($1 IS NULL AND f.ExternalCode = $2)
$$;

CREATE FUNCTION rppsp_FIELD_Detail_Insert(Field text, Name text, Enabled boolean, Location text, LastModifiedBy uuid,
        Acreage numeric, ExternalCode text DEFAULT NULL, Supplier uuid DEFAULT NULL, FarmID uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblFIELD (Field, Name, Enabled, Location, LastModifiedBy, Acreage, ExternalCode, Supplier, FarmID)
    VALUES ($1, $2, $3, $4, $5, $6, coalesce($7, ''), $8, $9) RETURNING ID
$$;

CREATE FUNCTION rppsp_FIELD_Detail_Update(ID uuid, Field text, Name text, Enabled boolean, Location text,
        LastModifiedBy uuid, Acreage numeric, ExternalCode text DEFAULT NULL, Supplier uuid DEFAULT NULL,
        FarmID uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblFIELD SET Field = $2, Name = $3, Enabled = $4, Location = $5, LastModifiedBy = $6, Acreage = $7,
        ExternalCode = coalesce($8, ''), Supplier = $9, FarmID = $10, LastModifiedOn = now()
    WHERE tblFIELD.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_FIELD_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblFIELD WHERE tblFIELD.ID = $1
$$;
