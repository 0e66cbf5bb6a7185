-- DalviTra.Production_Line_Person_Allocations: people's time on production lines (the clocking
-- terminal 052 allocates a person to a line, and closes the allocation on clocking out).
CREATE FUNCTION rppsp_Production_Line_Person_Allocations_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Person" uuid, "ProductionLine" uuid, "StartDate" timestamp, "EndDate" timestamp,
               "EnteredBy" uuid, "LastModified" timestamp, "LastModifiedBy" uuid, "Lunch_Minutes" integer)
LANGUAGE sql AS $$
    SELECT a.ID, a.Person, a.ProductionLine, a.StartDate, a.EndDate, a.EnteredBy, a.LastModified, a.LastModifiedBy,
           a.Lunch_Minutes
    FROM tblPRODUCTION_LINE_PERSON_ALLOCATIONS a WHERE a.ID = $1
$$;

-- The person's latest allocation.
CREATE FUNCTION rppsp_PRODUCTION_LINE_Person_Allocation_Latest_Select(Person uuid)
RETURNS TABLE ("ID" uuid, "ProductionLine" uuid, "StartDate" timestamp, "EndDate" timestamp)
LANGUAGE sql AS $$
    SELECT a.ID, a.ProductionLine, a.StartDate, a.EndDate FROM tblPRODUCTION_LINE_PERSON_ALLOCATIONS a
    WHERE a.Person = $1 ORDER BY a.StartDate DESC LIMIT 1
$$;

CREATE FUNCTION rppsp_Production_Line_Person_Allocations_Insert(EnteredBy uuid, ProductionLine uuid, Person uuid,
    LunchMinutes integer, StartDate timestamp, EndDate timestamp)
RETURNS TABLE ("ID" uuid) LANGUAGE sql AS $$
    INSERT INTO tblPRODUCTION_LINE_PERSON_ALLOCATIONS (EnteredBy, LastModifiedBy, ProductionLine, Person, Lunch_Minutes,
        StartDate, EndDate)
    VALUES ($1, $1, $2, $3, $4, $5, $6) RETURNING ID
$$;

CREATE FUNCTION rppsp_Production_Line_Person_Allocations_Update(ID uuid, LastModifiedBy uuid, LunchMinutes integer,
    StartDate timestamp, EndDate timestamp)
RETURNS TABLE ("ID" uuid) LANGUAGE sql AS $$
    UPDATE tblPRODUCTION_LINE_PERSON_ALLOCATIONS SET LastModifiedBy = $2, Lunch_Minutes = $3, StartDate = $4,
        EndDate = $5, LastModified = now()
    WHERE tblPRODUCTION_LINE_PERSON_ALLOCATIONS.ID = $1 RETURNING ID
$$;

-- The allocations (of a line, of a person, or all) that overlap a period: begun before DateTo's
-- day is out (DateTo comes a day on, so its midnight ends the period) and not ended before
-- DateFrom; Active, when given, keeps only the open (or only the ended) ones. People Allocation
-- Maintenance (029) shows them by day and checks a bulk edit of clockings against them.
CREATE FUNCTION rppsp_Production_Line_Person_Allocations_List(PeopleEncryptionKey text DEFAULT NULL,
    EncryptionKey text DEFAULT NULL, ProductionLine uuid DEFAULT NULL, Person uuid DEFAULT NULL,
    DateFrom timestamp DEFAULT NULL, DateTo timestamp DEFAULT NULL, Active boolean DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Person" uuid, "Name" text, "Production Line" text, "Start" timestamp, "End" timestamp,
               "Lunch Minutes" integer, "Entered By" text, "Last Modified" timestamp)
LANGUAGE sql AS $$
    SELECT a.ID, a.Person, p.FirstName || ' ' || p.Surname, l.Name, a.StartDate, a.EndDate, a.Lunch_Minutes,
           coalesce(u.Name, ''), a.LastModified
    FROM tblPRODUCTION_LINE_PERSON_ALLOCATIONS a
    JOIN tblPEOPLE p ON p.ID = a.Person
    JOIN tblPRODUCTION_LINE l ON l.ID = a.ProductionLine
    LEFT JOIN tblUSERS u ON u.ID = a.EnteredBy
    WHERE ($3 IS NULL OR a.ProductionLine = $3) AND ($4 IS NULL OR a.Person = $4)
      AND ($5 IS NULL OR coalesce(a.EndDate, 'infinity') >= $5)
      AND ($6 IS NULL OR a.StartDate < CAST($6 AS date))
      AND ($7 IS NULL OR (a.EndDate IS NULL) = $7)
    ORDER BY a.StartDate, p.Surname, p.FirstName
$$;

-- The person's allocations that overlap DateFrom to DateTo (an open period has no end).
CREATE FUNCTION rppsp_Production_Line_Person_Allocation_Validate_Dates(Person uuid, DateFrom timestamp,
    DateTo timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid) LANGUAGE sql AS $$
    SELECT a.ID FROM tblPRODUCTION_LINE_PERSON_ALLOCATIONS a
    WHERE a.Person = $1 AND a.StartDate < coalesce($3, 'infinity') AND coalesce(a.EndDate, 'infinity') > $2
$$;

CREATE FUNCTION rppsp_Production_Line_Person_Allocations_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPRODUCTION_LINE_PERSON_ALLOCATIONS WHERE tblPRODUCTION_LINE_PERSON_ALLOCATIONS.ID = $1
$$;

-- The people report (074_Reporting): people allocated to production lines, now (OnLine: not yet
-- ended) or starting between two times. The key is taken, not used.
CREATE FUNCTION rppsp_REPORTING_People_On_Production_Line(DateFrom timestamp, DateTo timestamp, OnLine boolean DEFAULT false,
    PeopleEncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "First Name" text, "Surname" text, "Production Line" text, "Start" timestamp,
               "End" timestamp, "Lunch Minutes" integer, "Minutes On Line" integer, "ProductionLineID" uuid, "PersonID" uuid)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, p.FirstName, p.Surname, pl.Name, a.StartDate, a.EndDate, a.Lunch_Minutes,
           (extract(epoch FROM coalesce(a.EndDate, localtimestamp) - a.StartDate) / 60)::integer, a.ProductionLine, a.Person
    FROM tblPRODUCTION_LINE_PERSON_ALLOCATIONS a
    JOIN tblPEOPLE p ON p.ID = a.Person
    JOIN tblPRODUCTION_LINE pl ON pl.ID = a.ProductionLine
    WHERE CASE WHEN $3 THEN a.EndDate IS NULL ELSE a.StartDate BETWEEN $1 AND $2 END
    ORDER BY pl.Name, p.Surname, p.FirstName
$$;
