-- Indirect tasks: what the clocking terminal (052) calls. 047_IndirectTasks owns this file.
-- The tasks to pick from: enabled ones only when Enabled, with AlwaysInclude in any case.
CREATE FUNCTION rppsp_Labour_Indirect_Tasks_List(Enabled boolean, EncryptionKey text DEFAULT NULL, AlwaysInclude uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Name" text, "Accounting Code" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT t.ID, t.Name, t.AccountingCode, t.Enabled FROM tblLABOUR_INDIRECT_TASKS t
    WHERE t.Enabled OR NOT $1 OR t.ID = $3
    ORDER BY t.Name
$$;
