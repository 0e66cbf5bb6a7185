-- DalviTra.Product_Specification_Detail: the lines of a specification, one line, its insert,
-- update and delete.
CREATE FUNCTION rppsp_PRODUCT_SPECIFICATION_Detail_List_Select(Header uuid)
RETURNS TABLE ("Name" text, "Min Value" text, "Max Value" text, "Ranged Type" boolean, "Sort Order" integer,
               "ID" uuid)
LANGUAGE sql AS $$
    SELECT d.Name, d.MinValue, d.MaxValue, d.RangedType, d.SortOrder, d.ID
    FROM tblPRODUCT_SPECIFICATION_DETAIL d WHERE d.Header = $1
    ORDER BY d.SortOrder, d.Name
$$;

CREATE FUNCTION rppsp_PRODUCT_SPECIFICATION_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Header" uuid, "Name" text, "MinValue" text, "MaxValue" text, "RangedType" boolean,
               "SortOrder" integer)
LANGUAGE sql AS $$
    SELECT d.ID, d.Header, d.Name, d.MinValue, d.MaxValue, d.RangedType, d.SortOrder
    FROM tblPRODUCT_SPECIFICATION_DETAIL d WHERE d.ID = $1
$$;

CREATE FUNCTION rppsp_PRODUCT_SPECIFICATION_Detail_Insert(Header uuid, Name text, RangedType boolean,
    MinValue text, MaxValue text, SortOrder integer)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblPRODUCT_SPECIFICATION_DETAIL (Header, Name, RangedType, MinValue, MaxValue, SortOrder)
    VALUES ($1, $2, $3, coalesce($4, ''), coalesce($5, ''), $6) RETURNING ID
$$;

CREATE FUNCTION rppsp_PRODUCT_SPECIFICATION_Detail_Update(ID uuid, Name text, RangedType boolean,
    MinValue text, MaxValue text, SortOrder integer)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblPRODUCT_SPECIFICATION_DETAIL d SET Name = $2, RangedType = $3, MinValue = coalesce($4, ''),
        MaxValue = coalesce($5, ''), SortOrder = $6
    WHERE d.ID = $1 RETURNING d.ID
$$;

CREATE FUNCTION rppsp_PRODUCT_SPECIFICATION_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPRODUCT_SPECIFICATION_DETAIL d WHERE d.ID = $1
$$;
