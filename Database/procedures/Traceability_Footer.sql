-- DalviTra.Traceability_Footer: the footers whose dates overlap the given ones (all without dates),
-- one footer, and a new or changed footer (returning its ID).
CREATE FUNCTION rppsp_TRACEABILITY_FOOTER_List_Select(DateFrom timestamp DEFAULT NULL, DateTo timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Footer_Text" text, "DateFrom" timestamp, "DateTo" timestamp)
LANGUAGE sql AS $$
    SELECT f.ID, f.Footer_Text, f.DateFrom, f.DateTo FROM tblTRACEABILITY_FOOTER f
    WHERE ($1 IS NULL OR f.DateTo >= $1) AND ($2 IS NULL OR f.DateFrom <= $2)
    ORDER BY f.DateFrom
$$;

CREATE FUNCTION rppsp_TRACEABILITY_FOOTER_Details_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Footer_Text" text, "LastModified" timestamp, "DateFrom" timestamp, "DateTo" timestamp,
               "LastModifiedfBy" uuid)
LANGUAGE sql AS $$
    SELECT f.ID, f.Footer_Text, f.LastModified, f.DateFrom, f.DateTo, f.LastModifiedBy
    FROM tblTRACEABILITY_FOOTER f WHERE f.ID = $1
$$;

CREATE FUNCTION rppsp_TRACEABILITY_FOOTER_Detail_Insert(Footer_Text text, LastModifiedBy uuid, DateFrom timestamp,
    DateTo timestamp)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblTRACEABILITY_FOOTER (Footer_Text, LastModifiedBy, DateFrom, DateTo)
    VALUES (coalesce($1, ''), $2, $3, $4) RETURNING ID
$$;

CREATE FUNCTION rppsp_TRACEABILITY_FOOTER_Detail_Update(ID uuid, Footer_Text text, LastModifiedBy uuid,
    DateFrom timestamp, DateTo timestamp)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblTRACEABILITY_FOOTER f SET Footer_Text = coalesce($2, ''), LastModifiedBy = $3, DateFrom = $4,
        DateTo = $5, LastModified = now()
    WHERE f.ID = $1 RETURNING f.ID
$$;
