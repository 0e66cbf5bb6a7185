CREATE FUNCTION rppsp_TEMPLATE_Detail_ByName_Select(Template text)
RETURNS TABLE ("Value" text) LANGUAGE sql AS $$
    SELECT Value FROM tblTEMPLATES WHERE tblTEMPLATES.Template = $1
$$;
