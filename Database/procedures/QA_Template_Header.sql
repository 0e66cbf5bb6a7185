-- DalviTra.QA_Template_Header, in its plainest form: the enabled (or all) templates, of one type
-- of check when given.
CREATE FUNCTION rppsp_QA_CHECK_TEMPLATE_HEADER_List(CheckType uuid, Enabled boolean)
RETURNS TABLE ("ID" uuid, "Name" text, "Check Type" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT h.ID, h.Name, t.Name, h.Enabled
    FROM tblQA_CHECK_TEMPLATE_HEADER h JOIN tblQA_TYPES_OF_CHECK t ON t.ID = h.CheckType
    WHERE ($1 IS NULL OR h.CheckType = $1) AND (h.Enabled OR NOT $2)
    ORDER BY h.Name
$$;
