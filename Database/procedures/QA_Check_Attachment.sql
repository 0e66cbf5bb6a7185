-- DalviTra.QA_Check_Attachment, in its plainest form: the attachment of a packaging or product
-- check (an empty ID or check matches nothing), and a new attachment.
CREATE FUNCTION rppsp_QA_Check_Attachments_Select(ID uuid DEFAULT NULL, PackagingCheck uuid DEFAULT NULL,
    ProductCheck uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "PackagingCheck" uuid, "ProductCheck" uuid, "AddedDate" timestamp, "Attachment" bytea)
LANGUAGE sql AS $$
    SELECT a.ID, a.PackagingCheck, a.ProductCheck, a.AddedDate, a.Attachment
    FROM tblQA_CHECK_ATTACHMENTS a
    WHERE (a.ID = $1 AND $1 <> '00000000-0000-0000-0000-000000000000')
       OR (a.PackagingCheck = $2 AND $2 <> '00000000-0000-0000-0000-000000000000')
       OR (a.ProductCheck = $3 AND $3 <> '00000000-0000-0000-0000-000000000000')
    ORDER BY a.AddedDate
$$;

CREATE FUNCTION rppsp_QA_Check_Attachments_Insert(Attachment bytea, PackagingCheck uuid DEFAULT NULL,
    ProductCheck uuid DEFAULT NULL)
RETURNS void LANGUAGE sql AS $$
    INSERT INTO tblQA_CHECK_ATTACHMENTS (Attachment, PackagingCheck, ProductCheck) VALUES ($1, $2, $3)
$$;
