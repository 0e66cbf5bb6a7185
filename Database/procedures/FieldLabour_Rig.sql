-- DalviTra.FieldLabour_Rig: one rig, the list, and a new or changed rig (returning its ID).
CREATE FUNCTION rppsp_FIELDLABOUR_RIG_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "RigNumber" text, "Name" text, "ExternalCode" text, "Enabled" boolean,
               "LastModified" timestamp, "LastModifiedBy" uuid)
LANGUAGE sql AS $$
    SELECT r.ID, r.RigNumber, r.Name, r.ExternalCode, r.Enabled, r.LastModified, r.LastModifiedBy
    FROM tblFIELDLABOUR_RIG r WHERE r.ID = $1
$$;

CREATE FUNCTION rppsp_FIELDLABOUR_RIG_List()
RETURNS TABLE ("ID" uuid, "Rig Number" text, "Name" text, "External Code" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT r.ID, r.RigNumber, r.Name, coalesce(r.ExternalCode, ''), r.Enabled FROM tblFIELDLABOUR_RIG r ORDER BY r.RigNumber
$$;

CREATE FUNCTION rppsp_FIELDLABOUR_RIG_Insert(LastModifiedBy uuid, RigNumber text, Name text, ExternalCode text, Enabled boolean)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblFIELDLABOUR_RIG (LastModifiedBy, RigNumber, Name, ExternalCode, Enabled) VALUES ($1, $2, $3, $4, $5) RETURNING ID
$$;

CREATE FUNCTION rppsp_FIELDLABOUR_RIG_Update(ID uuid, LastModifiedBy uuid, RigNumber text, Name text, ExternalCode text, Enabled boolean)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblFIELDLABOUR_RIG r SET LastModifiedBy = $2, RigNumber = $3, Name = $4, ExternalCode = $5, Enabled = $6,
        LastModified = now()
    WHERE r.ID = $1 RETURNING r.ID
$$;
