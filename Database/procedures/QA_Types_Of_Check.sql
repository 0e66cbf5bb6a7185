-- DalviTra.QA_Types_Of_Check, in its plainest form: one type of check, by ID or else by name, and
-- the enabled types.
CREATE FUNCTION rppsp_QA_TYPES_OF_CHECK_Select(ID uuid, Name text)
RETURNS TABLE ("ID" uuid, "Name" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT t.ID, t.Name, t.Enabled FROM tblQA_TYPES_OF_CHECK t WHERE t.ID = $1 OR ($1 IS NULL AND t.Name = $2)
$$;

CREATE FUNCTION rppsp_QA_TYPES_OF_CHECK_List()
RETURNS TABLE ("ID" uuid, "Name" text)
LANGUAGE sql AS $$
    SELECT t.ID, t.Name FROM tblQA_TYPES_OF_CHECK t WHERE t.Enabled ORDER BY t.Name
$$;
