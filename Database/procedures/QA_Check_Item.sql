-- Enabled true lists only enabled items; false lists all. "Item Count" is the number of enabled
-- details of each item (the production line checks, 015, treat an item with none as no check).
CREATE FUNCTION rppsp_QA_CHECK_ITEMS_List_Select(Enabled boolean, CheckType uuid)
RETURNS TABLE ("ID" uuid, "Name" text, "Sort Order" integer, "System Entry" boolean, "Enabled" boolean,
               "Item Count" integer)
LANGUAGE sql AS $$
    SELECT i.ID, i.Name, i.SortOrder, i.SystemEntry, i.Enabled,
        (SELECT count(*)::integer FROM tblQA_CHECK_ITEMS_DETAIL d WHERE d.ItemHeader = i.ID AND d.Enabled)
    FROM tblQA_CHECK_ITEMS i
    WHERE i.QACheckType = $2 AND (i.Enabled OR NOT $1)
    ORDER BY i.SortOrder, i.Name
$$;

CREATE FUNCTION rppsp_QA_CHECK_ITEM_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Name" text, "Enabled" boolean, "QACheckType" uuid, "LastModifiedBy" uuid,
               "SystemEntry" boolean, "SortOrder" integer)
LANGUAGE sql AS $$
    SELECT i.ID, i.Name, i.Enabled, i.QACheckType, i.LastModifiedBy, i.SystemEntry, i.SortOrder
    FROM tblQA_CHECK_ITEMS i WHERE i.ID = $1
$$;

CREATE FUNCTION rppsp_QA_CHECK_ITEM_Detail_Insert(CheckTypeHeader uuid, SystemEntry boolean, Name text, Enabled boolean,
    LoggedBy uuid, SortOrder integer DEFAULT 0)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblQA_CHECK_ITEMS (QACheckType, SystemEntry, Name, Enabled, LastModifiedBy, SortOrder)
    VALUES ($1, coalesce($2, false), $3, $4, $5, coalesce($6, 0)) RETURNING ID
$$;

CREATE FUNCTION rppsp_QA_CHECK_ITEM_Detail_Update(ID uuid, Name text, Enabled boolean, LoggedBy uuid, SortOrder integer DEFAULT 0)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblQA_CHECK_ITEMS SET Name = $2, Enabled = $3, LastModifiedBy = $4, SortOrder = coalesce($5, 0), LastModified = now()
    WHERE tblQA_CHECK_ITEMS.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_QA_CHECK_ITEMS_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblQA_CHECK_ITEMS WHERE tblQA_CHECK_ITEMS.ID = $1
$$;
