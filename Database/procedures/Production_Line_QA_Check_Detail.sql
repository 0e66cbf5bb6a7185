-- DalviTra.Production_Line_QA_Check_Detail: the answers of a line's check header, one per point.

-- One answer by ID, or the answer of a header to one point ("check" is a reserved word).
CREATE FUNCTION rppsp_PRODUCTION_LINE_QA_CHECK_Detail_Select(ID uuid DEFAULT NULL, Header uuid DEFAULT NULL,
    "check" uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Header" uuid, "CheckDetail" uuid, "Passed" boolean, "LoggedBy" uuid,
               "LastModified" timestamp, "Comments" text)
LANGUAGE sql AS $$
    SELECT d.ID, d.Header, d.CheckDetail, d.Passed, d.LoggedBy, d.LastModified, d.Comments
    FROM tblPRODUCTION_LINE_QA_CHECK_DETAIL d
    WHERE d.ID = $1 OR ($1 IS NULL AND d.Header = $2 AND d.CheckDetail = $3)
$$;

CREATE FUNCTION rppsp_PRODUCTION_LINE_QA_CHECK_DETAIL_Insert(Header uuid, CheckDetail uuid, LoggedBy uuid,
    Passed boolean, Comments text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblPRODUCTION_LINE_QA_CHECK_DETAIL (Header, CheckDetail, LoggedBy, Passed, Comments)
    VALUES ($1, $2, $3, $4, coalesce($5, '')) RETURNING ID
$$;

CREATE FUNCTION rppsp_PRODUCTION_LINE_QA_CHECK_DETAIL_Update(ID uuid, LoggedBy uuid, Passed boolean,
    Comments text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblPRODUCTION_LINE_QA_CHECK_DETAIL SET LoggedBy = $2, Passed = $3, Comments = coalesce($4, ''),
        LastModified = now()
    WHERE tblPRODUCTION_LINE_QA_CHECK_DETAIL.ID = $1 RETURNING ID
$$;

-- The answers of one check for the history: the group ("Check Type") and point of each.
CREATE FUNCTION rppsp_PRODUCTION_LINE_QA_CHECK_Detail_List_Select(Header uuid)
RETURNS TABLE ("ID" uuid, "Check Type" text, "Check" text, "Passed" boolean, "Comments" text, "Logged By" text,
               "Last Modified" timestamp)
LANGUAGE sql AS $$
    SELECT d.ID, i.Name, c.Name, d.Passed, d.Comments, u.Name, d.LastModified
    FROM tblPRODUCTION_LINE_QA_CHECK_DETAIL d
    JOIN tblQA_CHECK_ITEMS_DETAIL c ON c.ID = d.CheckDetail
    JOIN tblQA_CHECK_ITEMS i ON i.ID = c.ItemHeader
    LEFT JOIN tblUSERS u ON u.ID = d.LoggedBy
    WHERE d.Header = $1
    ORDER BY i.SortOrder, i.Name, c.SortOrder, c.Name
$$;
