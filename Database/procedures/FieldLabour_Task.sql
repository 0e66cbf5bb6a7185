-- DalviTra.FieldLabour_Task: one task, the list, and a new or changed task (returning its ID).
CREATE FUNCTION rppsp_FIELDLABOUR_TASK_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Name" text, "ExternalCode" text, "Enabled" boolean, "UsesRig" boolean,
               "LastModified" timestamp, "LastModifiedBy" uuid)
LANGUAGE sql AS $$
    SELECT t.ID, t.Name, t.ExternalCode, t.Enabled, t.UsesRig, t.LastModified, t.LastModifiedBy
    FROM tblFIELDLABOUR_TASK t WHERE t.ID = $1
$$;

CREATE FUNCTION rppsp_FIELDLABOUR_TASK_List()
RETURNS TABLE ("ID" uuid, "Name" text, "External Code" text, "Uses Rig" boolean, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT t.ID, t.Name, coalesce(t.ExternalCode, ''), t.UsesRig, t.Enabled FROM tblFIELDLABOUR_TASK t ORDER BY t.Name
$$;

CREATE FUNCTION rppsp_FIELDLABOUR_TASK_Insert(LastModifiedBy uuid, Name text, ExternalCode text, Enabled boolean, UsesRig boolean)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblFIELDLABOUR_TASK (LastModifiedBy, Name, ExternalCode, Enabled, UsesRig) VALUES ($1, $2, $3, $4, $5) RETURNING ID
$$;

CREATE FUNCTION rppsp_FIELDLABOUR_TASK_Update(ID uuid, LastModifiedBy uuid, Name text, ExternalCode text, Enabled boolean, UsesRig boolean)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblFIELDLABOUR_TASK t SET LastModifiedBy = $2, Name = $3, ExternalCode = $4, Enabled = $5, UsesRig = $6,
        LastModified = now()
    WHERE t.ID = $1 RETURNING t.ID
$$;
