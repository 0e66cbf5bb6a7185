CREATE FUNCTION rppsp_QA_FACILITY_ANSWER_DETAIL_Insert(Header uuid, CheckDetail uuid, LoggedBy uuid, Passed boolean,
    Comments text DEFAULT NULL, Value text DEFAULT NULL, Value2 text DEFAULT NULL, Value3 text DEFAULT NULL,
    Value4 text DEFAULT NULL, Value5 text DEFAULT NULL, Value6 text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblQA_FACILITY_ANSWER_DETAIL (Header, CheckDetail, LoggedBy, Passed, Comments, Value, Value2, Value3,
        Value4, Value5, Value6)
    VALUES ($1, $2, $3, coalesce($4, false), coalesce($5, ''), coalesce($6, ''), coalesce($7, ''), coalesce($8, ''),
        coalesce($9, ''), coalesce($10, ''), coalesce($11, ''))
    RETURNING ID
$$;

CREATE FUNCTION rppsp_QA_FACILITY_ANSWER_DETAIL_Update(ID uuid, Passed boolean, Comments text DEFAULT NULL,
    Value text DEFAULT NULL, Value2 text DEFAULT NULL, Value3 text DEFAULT NULL, Value4 text DEFAULT NULL,
    Value5 text DEFAULT NULL, Value6 text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblQA_FACILITY_ANSWER_DETAIL d SET Passed = coalesce($2, false), Comments = coalesce($3, ''),
        Value = coalesce($4, ''), Value2 = coalesce($5, ''), Value3 = coalesce($6, ''), Value4 = coalesce($7, ''),
        Value5 = coalesce($8, ''), Value6 = coalesce($9, ''), LastModified = now()
    WHERE d.ID = $1 RETURNING d.ID
$$;

-- One answer by its ID, or by its check and check item detail.
CREATE FUNCTION rppsp_QA_FACILITY_ANSWER_DETAIL_Select(ID uuid DEFAULT NULL, Header uuid DEFAULT NULL, CheckDetail uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Header" uuid, "CheckDetail" uuid, "Passed" boolean, "LastModified" timestamp, "LoggedBy" uuid,
               "Comments" text, "Value" text, "Value2" text, "Value3" text, "Value4" text, "Value5" text, "Value6" text)
LANGUAGE sql AS $$
    SELECT d.ID, d.Header, d.CheckDetail, d.Passed, d.LastModified, d.LoggedBy, d.Comments, d.Value, d.Value2, d.Value3,
        d.Value4, d.Value5, d.Value6
    FROM tblQA_FACILITY_ANSWER_DETAIL d
    WHERE d.ID = $1 OR ($1 IS NULL AND d.Header = $2 AND d.CheckDetail = $3)
$$;

-- The answers of a check, of one check item or (no CheckItem) of all; "ID" is the check item
-- detail answered, as in the check item detail list the answers are entered on.
CREATE FUNCTION rppsp_QA_FACILITY_ANSWER_DETAIL_LIST_Select(EncryptionKey text DEFAULT NULL, HeaderID uuid DEFAULT NULL,
    CheckItem uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Name" text, "Mandatory Comment" boolean, "Passed" boolean, "Value" text, "Value2" text,
               "Value3" text, "Value4" text, "Value5" text, "Value6" text, "Comments" text, "Logged By" text,
               "Last Modified" timestamp)
LANGUAGE sql AS $$
    SELECT c.ID, c.Name, c.MandatoryComment, d.Passed, d.Value, d.Value2, d.Value3, d.Value4, d.Value5, d.Value6,
        d.Comments, coalesce(u.Name, ''), d.LastModified
    FROM tblQA_FACILITY_ANSWER_DETAIL d
    JOIN tblQA_CHECK_ITEMS_DETAIL c ON c.ID = d.CheckDetail
    JOIN tblQA_CHECK_ITEMS i ON i.ID = c.ItemHeader
    LEFT JOIN tblUSERS u ON u.ID = d.LoggedBy
    WHERE d.Header = $2 AND ($3 IS NULL OR c.ItemHeader = $3)
    ORDER BY i.SortOrder, i.Name, c.SortOrder, c.Name
$$;
