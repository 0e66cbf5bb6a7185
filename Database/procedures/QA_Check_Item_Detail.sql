-- Enabled true lists only enabled details; false lists all. "Last Check" is when the detail was
-- last answered in a facility check (010 hides a timed detail until its hours have passed).
CREATE FUNCTION rppsp_QA_CHECK_ITEMS_DETAIL_List_Select(HeaderID uuid, Enabled boolean)
RETURNS TABLE ("ID" uuid, "Name" text, "Sort Order" integer, "Mandatory Comment" boolean, "Use Timed Check" boolean,
               "Hours Between Checks" integer, "Last Check" timestamp, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT d.ID, d.Name, d.SortOrder, d.MandatoryComment, d.UseTimedChecks, d.HoursBetweenCheck,
        (SELECT max(a.LastModified) FROM tblQA_FACILITY_ANSWER_DETAIL a WHERE a.CheckDetail = d.ID), d.Enabled
    FROM tblQA_CHECK_ITEMS_DETAIL d
    WHERE d.ItemHeader = $1 AND (d.Enabled OR NOT $2)
    ORDER BY d.SortOrder, d.Name
$$;

CREATE FUNCTION rppsp_QA_CHECK_ITEM_DETAIL_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Name" text, "Enabled" boolean, "ItemHeader" uuid, "LastModifiedBy" uuid, "MandatoryComment" boolean,
               "SortOrder" integer, "ManagementComment" text, "UseTimedChecks" boolean, "HoursBetweenCheck" integer)
LANGUAGE sql AS $$
    SELECT d.ID, d.Name, d.Enabled, d.ItemHeader, d.LastModifiedBy, d.MandatoryComment, d.SortOrder,
        d.ManagementComment, d.UseTimedChecks, d.HoursBetweenCheck
    FROM tblQA_CHECK_ITEMS_DETAIL d WHERE d.ID = $1
$$;

CREATE FUNCTION rppsp_QA_CHECK_ITEMS_DETAIL_Detail_Insert(Name text, Enabled boolean, LoggedBy uuid, ItemHeader uuid,
    MandatoryComment boolean DEFAULT false, SortOrder integer DEFAULT 0, ManagementComment text DEFAULT NULL,
    UseTimedChecks boolean DEFAULT false, HoursBetweenCheck integer DEFAULT 0)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblQA_CHECK_ITEMS_DETAIL (Name, Enabled, LastModifiedBy, ItemHeader, MandatoryComment, SortOrder,
        ManagementComment, UseTimedChecks, HoursBetweenCheck)
    VALUES ($1, $2, $3, $4, coalesce($5, false), coalesce($6, 0), coalesce($7, ''), coalesce($8, false), coalesce($9, 0))
    RETURNING ID
$$;

CREATE FUNCTION rppsp_QA_CHECK_ITEMS_DETAIL_Detail_Update(ID uuid, Name text, Enabled boolean, LoggedBy uuid, ItemHeader uuid,
    MandatoryComment boolean DEFAULT false, SortOrder integer DEFAULT 0, ManagementComment text DEFAULT NULL,
    UseTimedChecks boolean DEFAULT false, HoursBetweenCheck integer DEFAULT 0)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblQA_CHECK_ITEMS_DETAIL SET Name = $2, Enabled = $3, LastModifiedBy = $4, ItemHeader = $5,
        MandatoryComment = coalesce($6, false), SortOrder = coalesce($7, 0), ManagementComment = coalesce($8, ''),
        UseTimedChecks = coalesce($9, false), HoursBetweenCheck = coalesce($10, 0), LastModified = now()
    WHERE tblQA_CHECK_ITEMS_DETAIL.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_QA_CHECK_ITEM_DETAIL_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblQA_CHECK_ITEMS_DETAIL WHERE tblQA_CHECK_ITEMS_DETAIL.ID = $1
$$;
