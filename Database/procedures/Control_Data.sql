-- DalviTra.Control_Data: the enabled entries of one fixed list.
CREATE FUNCTION rppsp_CONTROL_DATA_List_Select(Application text)
RETURNS TABLE ("ID" uuid, "Value" text, "Display" text, "Numeric" numeric)
LANGUAGE sql AS $$
    SELECT d.ID, d.Value, d.Display, d.Numeric FROM tblCONTROL_DATA d WHERE d.Application = $1 AND d.Enabled ORDER BY d.Display
$$;

-- One entry, by ID or by its list and value (e.g. Shelf_Life_Samples_Type / START).
CREATE FUNCTION rppsp_CONTROL_DATA_Detail_Select(ID uuid DEFAULT NULL, Application text DEFAULT NULL,
    Value text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Application" text, "Value" text, "Numeric" numeric, "Display" text, "SortOrder" integer)
LANGUAGE sql AS $$
    SELECT d.ID, d.Application, d.Value, d.Numeric, d.Display, d.SortOrder FROM tblCONTROL_DATA d
    WHERE ($1 IS NOT NULL AND d.ID = $1) OR ($1 IS NULL AND d.Application = $2 AND d.Value = $3)
$$;
