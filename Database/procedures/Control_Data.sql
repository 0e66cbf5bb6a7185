-- DalviTra.Control_Data: the enabled entries of one fixed list.
CREATE FUNCTION rppsp_CONTROL_DATA_List_Select(Application text)
RETURNS TABLE ("ID" uuid, "Value" text, "Display" text)
LANGUAGE sql AS $$
    SELECT d.ID, d.Value, d.Display FROM tblCONTROL_DATA d WHERE d.Application = $1 AND d.Enabled ORDER BY d.Display
$$;
