-- DalviTra.QA_Template_Header, in its plainest form: the enabled (or all) templates, of one type
-- of check when given (an empty type is "ALL"), one template, a new one, a change and a deletion.
CREATE FUNCTION rppsp_QA_CHECK_TEMPLATE_HEADER_List(CheckType uuid, Enabled boolean)
RETURNS TABLE ("ID" uuid, "Name" text, "Check Type" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT h.ID, h.Name, t.Name, h.Enabled
    FROM tblQA_CHECK_TEMPLATE_HEADER h JOIN tblQA_TYPES_OF_CHECK t ON t.ID = h.CheckType
    WHERE ($1 IS NULL OR $1 = '00000000-0000-0000-0000-000000000000' OR h.CheckType = $1) AND (h.Enabled OR NOT $2)
    ORDER BY h.Name
$$;

CREATE FUNCTION rppsp_QA_CHECK_TEMPLATE_HEADER_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Name" text, "CheckType" uuid, "Enabled" boolean, "LastModifiedBy" uuid,
               "LastModified" timestamp, "ReportFooter" text)
LANGUAGE sql AS $$
    SELECT h.ID, h.Name, h.CheckType, h.Enabled, coalesce(h.LastModifiedBy, '00000000-0000-0000-0000-000000000000'),
           h.LastModified, h.ReportFooter
    FROM tblQA_CHECK_TEMPLATE_HEADER h WHERE h.ID = $1
$$;

CREATE FUNCTION rppsp_QA_CHECK_TEMPLATE_HEADER_Insert(CheckType uuid, Enabled boolean, Name text, LastModifiedBy uuid,
    ReportFooter text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblQA_CHECK_TEMPLATE_HEADER (CheckType, Enabled, Name, LastModifiedBy, ReportFooter)
    VALUES ($1, $2, $3, $4, $5) RETURNING ID
$$;

CREATE FUNCTION rppsp_QA_CHECK_TEMPLATE_HEADER_Update(ID uuid, CheckType uuid, Enabled boolean, Name text,
    LastModifiedBy uuid, ReportFooter text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblQA_CHECK_TEMPLATE_HEADER
    SET CheckType = $2, Enabled = $3, Name = $4, LastModifiedBy = $5, ReportFooter = $6, LastModified = now()
    WHERE ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_QA_CHECK_TEMPLATE_HEADER_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblQA_CHECK_TEMPLATE_HEADER WHERE ID = $1
$$;
