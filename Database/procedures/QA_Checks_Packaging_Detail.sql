-- DalviTra.QA_Checks_Packaging_Detail, in its plainest form: one answer of a packaging check, by
-- ID or by its check and template row, and a new answer.
CREATE FUNCTION rppsp_QA_PACKAGING_CHECK_DETAIL_Select(ID uuid DEFAULT NULL, Header uuid DEFAULT NULL,
    Template uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Header" uuid, "Template" uuid, "Comment" text, "DataType" text, "Value" text,
               "PassedCheck" boolean, "ComponentValue1" text, "ComponentValue2" text, "BinaryData" bytea)
LANGUAGE sql AS $$
    SELECT d.ID, d.Header, d.Template, d.Comment, d.DataType, d.Value, d.PassedCheck, d.ComponentValue1,
           d.ComponentValue2, d.BinaryData
    FROM tblQA_PACKAGING_CHECK_DETAIL d
    WHERE d.ID = $1 OR ($1 IS NULL AND d.Header = $2 AND d.Template = $3)
$$;

CREATE FUNCTION rppsp_QA_PACKAGING_CHECK_DETAIL_Insert(Header uuid, Template uuid, PassedCheck boolean,
    Value text DEFAULT NULL, Comment text DEFAULT NULL, DataType text DEFAULT '', ComponentValue1 text DEFAULT NULL,
    ComponentValue2 text DEFAULT NULL, BinaryData bytea DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblQA_PACKAGING_CHECK_DETAIL (Header, Template, PassedCheck, Value, Comment, DataType, ComponentValue1,
        ComponentValue2, BinaryData)
    VALUES ($1, $2, $3, $4, $5, coalesce($6, ''), $7, $8, $9)
    RETURNING ID
$$;
