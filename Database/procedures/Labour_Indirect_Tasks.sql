-- Indirect tasks: what the maintenance screens (047), the clocking terminal (052) and the
-- production touchscreen (072) call. 047_IndirectTasks owns this file.
-- The tasks to pick from or maintain: enabled ones only when Enabled, with AlwaysInclude in any case.
CREATE FUNCTION rppsp_Labour_Indirect_Tasks_List(Enabled boolean, EncryptionKey text DEFAULT NULL, AlwaysInclude uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Name" text, "Accounting Code" text, "Export Labour ID" text, "Enabled" boolean,
               "Last Modified" timestamp, "Last Modified By" text)
LANGUAGE sql AS $$
    SELECT t.ID, t.Name, t.AccountingCode, t.Export_Labour_ID, t.Enabled, t.LastModified, coalesce(u.Name, '')
    FROM tblLABOUR_INDIRECT_TASKS t
    LEFT JOIN tblUSERS u ON u.ID = t.LastModifiedBy
    WHERE t.Enabled OR NOT $1 OR t.ID = $3
    ORDER BY t.Name
$$;

-- A task by its ID, its name or its accounting code (any one that is given matches; names and
-- codes without regard to case).
CREATE FUNCTION rppsp_Labour_Indirect_Tasks_Select(ID uuid DEFAULT NULL, Name text DEFAULT NULL, AccountingCode text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Name" text, "AccountingCode" text, "Enabled" boolean, "LastModified" timestamp,
               "LastModifiedBy" uuid, "IncludeInCostings" boolean, "Export_Labour_ID" text)
LANGUAGE sql AS $$
    SELECT t.ID, t.Name, t.AccountingCode, t.Enabled, t.LastModified, t.LastModifiedBy, t.IncludeInCostings,
           t.Export_Labour_ID
    FROM tblLABOUR_INDIRECT_TASKS t
    WHERE t.ID = $1 OR lower(t.Name) = lower($2) OR lower(t.AccountingCode) = lower($3)
$$;

CREATE FUNCTION rppsp_Labour_Indirect_Tasks_Insert(Name text, AccountingCode text, Enabled boolean, LastModifiedBy uuid,
    IncludeInCostings boolean, Export_Labour_ID text)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblLABOUR_INDIRECT_TASKS (Name, AccountingCode, Enabled, LastModifiedBy, IncludeInCostings, Export_Labour_ID)
    VALUES ($1, coalesce($2, ''), $3, $4, $5, coalesce($6, '')) RETURNING ID
$$;

CREATE FUNCTION rppsp_Labour_Indirect_Tasks_Update(ID uuid, Name text, AccountingCode text, Enabled boolean,
    LastModifiedBy uuid, IncludeInCostings boolean, Export_Labour_ID text)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblLABOUR_INDIRECT_TASKS SET Name = $2, AccountingCode = coalesce($3, ''), Enabled = $4,
        LastModifiedBy = $5, IncludeInCostings = $6, Export_Labour_ID = coalesce($7, ''), LastModified = now()
    WHERE tblLABOUR_INDIRECT_TASKS.ID = $1 RETURNING ID
$$;
