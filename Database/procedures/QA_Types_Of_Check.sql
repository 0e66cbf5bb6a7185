-- DalviTra.QA_Types_Of_Check, in its plainest form: one type of check, by ID or else by name.
CREATE FUNCTION rppsp_QA_TYPES_OF_CHECK_Select(ID uuid, Name text)
RETURNS TABLE ("ID" uuid, "Name" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT t.ID, t.Name, t.Enabled FROM tblQA_TYPES_OF_CHECK t WHERE t.ID = $1 OR ($1 IS NULL AND t.Name = $2)
$$;
