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
