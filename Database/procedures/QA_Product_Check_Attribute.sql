-- DalviTra.QA_Product_Check_Attribute, in its plainest form: one answer of a check (by its ID, or
-- by the check and the attribute), the answers of a check, and a new answer.
CREATE FUNCTION rppsp_QA_PRODUCT_CHECK_Detail_Select(ID uuid DEFAULT NULL, Header uuid DEFAULT NULL, Attribute uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Header" uuid, "Attribute" uuid, "Value" text, "Status" uuid, "Comments" text, "AddedBy" uuid,
               "AddedDate" timestamp, "ComponentValue1" text, "ComponentValue2" text, "BinaryData" bytea)
LANGUAGE sql AS $$
    SELECT d.ID, d.Header, d.Attribute, d.Value, d.Status, d.Comments, d.AddedBy, d.AddedDate, d.ComponentValue1,
           d.ComponentValue2, d.BinaryData
    FROM tblQA_PRODUCT_CHECK_DETAIL d
    WHERE d.ID = $1 OR ($1 IS NULL AND d.Header = $2 AND d.Attribute = $3)
$$;

CREATE FUNCTION rppsp_QA_PRODUCT_CHECK_Detail_List(QACheck uuid)
RETURNS TABLE ("ID" uuid, "Attribute" text, "Data Type" text, "Value" text, "Status" text, "Comments" text)
LANGUAGE sql AS $$
    SELECT d.ID, a.Name, a.DataType, d.Value, s.Display, d.Comments
    FROM tblQA_PRODUCT_CHECK_DETAIL d
    JOIN tblQA_ATTRIBUTES a ON a.ID = d.Attribute
    JOIN tblSTATUS s ON s.ID = d.Status
    WHERE d.Header = $1
    ORDER BY a.SortOrder, a.Name
$$;

CREATE FUNCTION rppsp_QA_PRODUCT_CHECK_Detail_Insert(Header uuid, Attribute uuid, Status uuid, AddedBy uuid,
    Value text DEFAULT NULL, Comments text DEFAULT NULL, BinaryData bytea DEFAULT NULL,
    ComponentValue1 text DEFAULT NULL, ComponentValue2 text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblQA_PRODUCT_CHECK_DETAIL (Header, Attribute, Status, AddedBy, Value, Comments, BinaryData,
        ComponentValue1, ComponentValue2)
    VALUES ($1, $2, $3, $4, coalesce($5, ''), coalesce($6, ''), $7, coalesce($8, ''), coalesce($9, ''))
    RETURNING ID
$$;
