-- DalviTra.Product_Label_Check_Question: the questions per label type (NULL label type: general).
CREATE FUNCTION rppsp_Product_Label_Check_Question_List(Enabled boolean, LabelType uuid DEFAULT NULL, EncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "LabelType" uuid, "Question" text, "DataType" text, "DecimalPlaces" integer, "Enabled" boolean, "Last Modified" timestamp, "Last Modified By" text)
LANGUAGE sql AS $$
    SELECT q.ID, q.LabelType, q.Question, q.DataType, q.DecimalPlaces, q.Enabled, q.LastModified, u.Username
    FROM tblPRODUCT_LABEL_CHECK_QUESTION q JOIN tblUSERS u ON u.ID = q.LastModifiedBy
    WHERE (q.Enabled OR NOT $1) AND (q.LabelType = $2 OR ($2 IS NULL AND q.LabelType IS NULL))
    ORDER BY q.Question
$$;

CREATE FUNCTION rppsp_Product_Label_Check_Question_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "LabelType" uuid, "Question" text, "DataType" text, "DecimalPlaces" integer, "Enabled" boolean, "LastModified" timestamp, "LastModifiedBy" uuid)
LANGUAGE sql AS $$
    SELECT q.ID, q.LabelType, q.Question, q.DataType, q.DecimalPlaces, q.Enabled, q.LastModified, q.LastModifiedBy
    FROM tblPRODUCT_LABEL_CHECK_QUESTION q WHERE q.ID = $1
$$;

CREATE FUNCTION rppsp_Product_Label_Check_Question_Insert(Question text, DataType text, DecimalPlaces integer, LastModifiedBy uuid, Enabled boolean, LabelType uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid) LANGUAGE sql AS $$
    INSERT INTO tblPRODUCT_LABEL_CHECK_QUESTION (LabelType, Question, DataType, DecimalPlaces, LastModifiedBy, Enabled)
    VALUES ($6, $1, $2, $3, $4, $5) RETURNING ID
$$;

CREATE FUNCTION rppsp_Product_Label_Check_Question_Update(ID uuid, DecimalPlaces integer, LastModifiedBy uuid, Enabled boolean)
RETURNS TABLE ("ID" uuid) LANGUAGE sql AS $$
    UPDATE tblPRODUCT_LABEL_CHECK_QUESTION SET DecimalPlaces = $2, LastModifiedBy = $3, Enabled = $4, LastModified = now()
    WHERE tblPRODUCT_LABEL_CHECK_QUESTION.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_Product_Label_Check_Question_Exists(Question text, DataType text, LabelType uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid) LANGUAGE sql AS $$
    SELECT q.ID FROM tblPRODUCT_LABEL_CHECK_QUESTION q
    WHERE lower(q.Question) = lower($1) AND q.DataType = $2 AND (q.LabelType = $3 OR ($3 IS NULL AND q.LabelType IS NULL))
$$;
