-- A new check: its key and the check number it was given.
CREATE FUNCTION rppsp_QA_FACILITY_ANSWER_HEADER_Insert(CheckType uuid, EnteredBy uuid, ImageCheckResult bytea DEFAULT NULL,
    Manifest uuid DEFAULT NULL)
RETURNS TABLE ("NewID" uuid, "CheckNumber" integer)
LANGUAGE sql AS $$
    INSERT INTO tblQA_FACILITY_ANSWER_HEADER (CheckType, EnteredBy, ImageCheckResult, Manifest)
    VALUES ($1, $2, $3, $4) RETURNING ID, CheckNumber
$$;

-- Signatures and the image check not sent are kept; a manifest not sent is unlinked.
CREATE FUNCTION rppsp_QA_FACILITY_ANSWER_HEADER_Update(ID uuid, Signature bytea DEFAULT NULL, SupervisorSignature bytea DEFAULT NULL,
    ImageCheckResult bytea DEFAULT NULL, Manifest uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    UPDATE tblQA_FACILITY_ANSWER_HEADER h SET Signature = coalesce($2, h.Signature),
        SupervisorSignature = coalesce($3, h.SupervisorSignature), ImageCheckResult = coalesce($4, h.ImageCheckResult),
        Manifest = $5
    WHERE h.ID = $1 RETURNING h.ID
$$;

-- The checks of one type, newest first; Passed is false when any answer failed.
CREATE FUNCTION rppsp_QA_FACILITY_ANSWER_HEADER_List_Select(EncryptionKey text DEFAULT NULL, CheckType uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "CheckType" uuid, "Check Number" integer, "Date Entered" timestamp, "Entered By" text, "Passed" boolean)
LANGUAGE sql AS $$
    SELECT h.ID, h.CheckType, h.CheckNumber, h.DateEntered, coalesce(u.Name, ''),
        NOT EXISTS (SELECT 1 FROM tblQA_FACILITY_ANSWER_DETAIL d WHERE d.Header = h.ID AND NOT d.Passed)
    FROM tblQA_FACILITY_ANSWER_HEADER h LEFT JOIN tblUSERS u ON u.ID = h.EnteredBy
    WHERE h.CheckType = $2
    ORDER BY h.CheckNumber DESC
$$;

-- One check by its ID, by its manifest, or by both; the footer is the check type's.
CREATE FUNCTION rppsp_QA_FACILITY_ANSWER_HEADER_Select(ID uuid DEFAULT NULL, Manifest uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "CheckType" uuid, "EnteredBy" uuid, "Footer" text, "DateEntered" timestamp, "CheckNumber" integer,
               "Signature" bytea, "SupervisorSignature" bytea, "ImageCheckResult" bytea, "Manifest" uuid)
LANGUAGE sql AS $$
    SELECT h.ID, h.CheckType, h.EnteredBy, coalesce(t.Footer, ''), h.DateEntered, h.CheckNumber,
        h.Signature, h.SupervisorSignature, h.ImageCheckResult, h.Manifest
    FROM tblQA_FACILITY_ANSWER_HEADER h JOIN tblQA_CHECK_TYPES t ON t.ID = h.CheckType
    WHERE ($1 IS NOT NULL OR $2 IS NOT NULL) AND ($1 IS NULL OR h.ID = $1) AND ($2 IS NULL OR h.Manifest = $2)
$$;
