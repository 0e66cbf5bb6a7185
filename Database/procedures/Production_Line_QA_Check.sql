-- DalviTra.Production_Line_QA_Check: the check header of a line's start or stop.

-- One header by ID, or the headers of a line and check type, latest last (the class keeps the
-- last row it reads).
CREATE FUNCTION rppsp_PRODUCTION_LINE_QA_CHECK_HEADER_Detail_Select(ID uuid DEFAULT NULL, Line uuid DEFAULT NULL,
    CheckType uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "ProductionLine" uuid, "Status" uuid, "DateStarted" timestamp, "DateFinished" timestamp,
               "LoggedBy" uuid, "LastModified" timestamp)
LANGUAGE sql AS $$
    SELECT h.ID, h.ProductionLine, h.Status, h.DateStarted, h.DateFinished, h.LoggedBy, h.LastModified
    FROM tblPRODUCTION_LINE_QA_CHECK_HEADER h
    WHERE h.ID = $1 OR ($1 IS NULL AND h.ProductionLine = $2 AND h.CheckType = $3)
    ORDER BY h.DateStarted, h.LastModified
$$;

CREATE FUNCTION rppsp_PRODUCTION_LINE_QA_CHECK_HEADER_Insert(ProductionLine uuid, CheckType uuid, LoggedBy uuid,
    Status uuid, DateFinished timestamp DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblPRODUCTION_LINE_QA_CHECK_HEADER (ProductionLine, CheckType, LoggedBy, Status, DateFinished)
    VALUES ($1, $2, $3, $4, $5) RETURNING ID
$$;

CREATE FUNCTION rppsp_PRODUCTION_LINE_QA_CHECK_HEADER_Update(ID uuid, LoggedBy uuid, Status uuid,
    DateFinished timestamp DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblPRODUCTION_LINE_QA_CHECK_HEADER SET LoggedBy = $2, Status = $3, DateFinished = $4, LastModified = now()
    WHERE tblPRODUCTION_LINE_QA_CHECK_HEADER.ID = $1 RETURNING ID
$$;

-- The checks of a line started between two days (both included), latest first, for the history.
CREATE FUNCTION rppsp_PRODUCTION_LINE_QA_CHECK_HEADER_List(ProductionLine uuid, FromDate timestamp, ToDate timestamp)
RETURNS TABLE ("ID" uuid, "Check" text, "Status" text, "Started" timestamp, "Finished" timestamp, "Logged By" text)
LANGUAGE sql AS $$
    SELECT h.ID, t.Name, s.Display, h.DateStarted, h.DateFinished, u.Name
    FROM tblPRODUCTION_LINE_QA_CHECK_HEADER h
    JOIN tblQA_CHECK_TYPES t ON t.ID = h.CheckType
    LEFT JOIN tblSTATUS s ON s.ID = h.Status
    LEFT JOIN tblUSERS u ON u.ID = h.LoggedBy
    WHERE h.ProductionLine = $1 AND h.DateStarted::date BETWEEN $2::date AND $3::date
    ORDER BY h.DateStarted DESC
$$;
