-- DalviTra.Product_Label_Check_Answer_Header: one label type of a check (NULL: its general questions).
CREATE FUNCTION rppsp_Product_Label_Check_Answer_Header_List(CheckHeader uuid DEFAULT NULL, LabelType uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "CheckHeader" uuid, "LabelType" uuid, "Image" bytea)
LANGUAGE sql AS $$
    SELECT h.ID, h.CheckHeader, h.LabelType, h.Image FROM tblPRODUCT_LABEL_CHECK_ANSWER_HEADER h
    WHERE ($1 IS NULL OR h.CheckHeader = $1) AND ($2 IS NULL OR h.LabelType = $2)
    ORDER BY h.LabelType NULLS LAST
$$;

CREATE FUNCTION rppsp_Product_Label_Check_Answer_Header_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "CheckHeader" uuid, "LabelType" uuid, "Image" bytea)
LANGUAGE sql AS $$
    SELECT h.ID, h.CheckHeader, h.LabelType, h.Image FROM tblPRODUCT_LABEL_CHECK_ANSWER_HEADER h WHERE h.ID = $1
$$;

CREATE FUNCTION rppsp_Product_Label_Check_Answer_Header_Insert(CheckHeader uuid, LabelType uuid DEFAULT NULL, Image bytea DEFAULT NULL)
RETURNS TABLE ("ID" uuid) LANGUAGE sql AS $$
    INSERT INTO tblPRODUCT_LABEL_CHECK_ANSWER_HEADER (CheckHeader, LabelType, Image) VALUES ($1, $2, $3) RETURNING ID
$$;

CREATE FUNCTION rppsp_Product_Label_Check_Answer_Header_Update(ID uuid, Image bytea DEFAULT NULL)
RETURNS TABLE ("ID" uuid) LANGUAGE sql AS $$
    UPDATE tblPRODUCT_LABEL_CHECK_ANSWER_HEADER SET Image = $2 WHERE tblPRODUCT_LABEL_CHECK_ANSWER_HEADER.ID = $1 RETURNING ID
$$;
