CREATE FUNCTION rppsp_TEMPLATE_Detail_ByName_Select(Template text)
RETURNS TABLE ("Value" text) LANGUAGE sql AS $$
    SELECT Value FROM tblTEMPLATES WHERE tblTEMPLATES.Template = $1
$$;

-- One template by its ID or its name (DalviTra.Template's constructors).
CREATE FUNCTION rppsp_TEMPLATE_Detail_Select(ID uuid DEFAULT NULL, Name text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Template" text, "Value" text, "DisplayText" text, "HTML" boolean, "Parameters" text)
LANGUAGE sql AS $$
    SELECT t.ID, t.Template, t.Value, t.DisplayText, t.HTML, t.Parameters
    FROM tblTEMPLATES t WHERE t.ID = $1 OR ($1 IS NULL AND t.Template = $2)
$$;
