-- DalviTra.Job_Roles: the list (only enabled roles when Enabled is true, else all; AlwaysInclude is
-- listed whatever its state), one role, and its insert and update.
CREATE FUNCTION rppsp_Job_Roles_List(Enabled boolean DEFAULT NULL, AlwaysInclude uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Name" text, "Description" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT j.ID, j.Name, j.Description, j.Enabled
    FROM tblJOB_ROLES j
    WHERE j.Enabled OR $1 IS NOT TRUE OR j.ID = $2
    ORDER BY j.Name
$$;

CREATE FUNCTION rppsp_Job_Roles_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Name" text, "Description" text, "LastModified" timestamp, "LastModifiedBy" uuid, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT j.ID, j.Name, j.Description, j.LastModified, j.LastModifiedBy, j.Enabled
    FROM tblJOB_ROLES j WHERE j.ID = $1
$$;

CREATE FUNCTION rppsp_Job_Roles_Insert(Name text, Description text, LastModifiedBy uuid, Enabled boolean)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblJOB_ROLES (Name, Description, LastModifiedBy, Enabled)
    VALUES ($1, coalesce($2, ''), $3, $4) RETURNING ID
$$;

CREATE FUNCTION rppsp_Job_Roles_Update(ID uuid, Name text, Description text, LastModifiedBy uuid, Enabled boolean)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblJOB_ROLES SET Name = $2, Description = coalesce($3, ''), LastModifiedBy = $4, Enabled = $5,
        LastModified = now()
    WHERE tblJOB_ROLES.ID = $1 RETURNING ID
$$;
