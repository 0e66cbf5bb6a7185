-- DalviTra.QA_Checks_Packaging, in its plainest form: the packaging checks made between two dates
-- (any date without), the invalidated ones too when asked, of one batch when given; one check
-- by ID, else the check of a batch; and a new check (with its template's name). The user key is
-- taken, not used.
CREATE FUNCTION rppsp_QA_CHECK_PACKAGING_List(EncryptionKey text, Invalid boolean, DateFrom timestamp DEFAULT NULL,
    DateTo timestamp DEFAULT NULL, PackagingStock uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" bigint, "Date" timestamp, "Batch" bigint, "Template Name" text, "Status" text,
               "Quality Score" integer, "Created By" text)
LANGUAGE sql AS $$
    SELECT q.ID, q.Number, q.Created, s.Number, q.TemplateName, st.Display, q.QualityScore, coalesce(u.Name, '')
    FROM tblQA_PACKAGING_CHECK_HEADER q
    JOIN tblPACKAGING_STOCK s ON s.ID = q.Packaging
    JOIN tblSTATUS st ON st.ID = q.Status
    LEFT JOIN tblUSERS u ON u.ID = q.CreatedBy
    WHERE ($2 OR NOT q.Invalidated) AND ($3 IS NULL OR q.Created >= $3) AND ($4 IS NULL OR q.Created <= $4)
      AND ($5 IS NULL OR q.Packaging = $5)
    ORDER BY q.Created
$$;

CREATE FUNCTION rppsp_QA_PACKAGING_CHECK_HEADER_Select(ID uuid, Packaging uuid)
RETURNS TABLE ("ID" uuid, "Number" bigint, "Packaging" uuid, "Created" timestamp, "CreatedBy" uuid, "Status" uuid,
               "Template" uuid, "TemplateName" text, "MaxComputedCount" integer, "QualityScore" integer,
               "Signature" bytea, "SecondSignature" bytea)
LANGUAGE sql AS $$
    SELECT q.ID, q.Number, q.Packaging, q.Created, q.CreatedBy, q.Status, q.Template, q.TemplateName,
           q.MaxComputedCount, q.QualityScore, q.Signature, q.SecondSignature
    FROM tblQA_PACKAGING_CHECK_HEADER q WHERE q.ID = $1 OR ($1 IS NULL AND q.Packaging = $2)
$$;

CREATE FUNCTION rppsp_QA_PACKAGING_CHECK_HEADER_Insert(Packaging uuid, Template uuid, CreatedBy uuid, Status uuid,
    Signature bytea DEFAULT NULL, MaxComputedCount integer DEFAULT 0, SecondSignature bytea DEFAULT NULL,
    QualityScore integer DEFAULT 0)
RETURNS TABLE ("ID" uuid, "Number" bigint, "Template Name" text)
LANGUAGE sql AS $$
    INSERT INTO tblQA_PACKAGING_CHECK_HEADER (Packaging, Template, TemplateName, CreatedBy, Status, Signature,
        MaxComputedCount, SecondSignature, QualityScore)
    SELECT $1, $2, coalesce((SELECT h.Name FROM tblQA_CHECK_TEMPLATE_HEADER h WHERE h.ID = $2), ''), $3, $4, $5, $6, $7, $8
    RETURNING ID, Number, TemplateName
$$;
