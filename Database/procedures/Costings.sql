-- DalviTra.Costings, in its plainest form: the labour a costing run (DalviTra.Labour) reads for a
-- period. 048_CostingRun owns this file. Minutes run to now for what is still open; a person's
-- rates are those on their record, and their on-cost rate is their gang's (none for own labour).

-- Direct labour: the production line allocations begun in the period.
CREATE FUNCTION rppsp_COSTINGS_LABOUR_DIRECT_Select(DateFrom timestamp, DateTo timestamp)
RETURNS TABLE ("ID" uuid, "Person" uuid, "Line" uuid, "Date From" timestamp, "Date To" timestamp, "Minutes" integer,
               "Lunch Minutes" integer, "PayType" text, "Hourly Rate" numeric, "Overtime Rate" numeric, "Salary" numeric,
               "On Cost Rate" numeric)
LANGUAGE sql AS $$
    SELECT a.ID, a.Person, a.ProductionLine, a.StartDate, coalesce(a.EndDate, localtimestamp),
           floor(extract(epoch FROM coalesce(a.EndDate, localtimestamp) - a.StartDate) / 60)::integer, a.Lunch_Minutes,
           p.PayType, p.HourlyPayRate, p.OvertimePayRate, p.Salary, coalesce(g.GangOnCost, 0)
    FROM tblPRODUCTION_LINE_PERSON_ALLOCATIONS a
    JOIN tblPEOPLE p ON p.ID = a.Person
    LEFT JOIN tblSUPPLIER g ON g.ID = p.Gang
    WHERE a.StartDate BETWEEN $1 AND $2
    ORDER BY a.Person, a.StartDate
$$;

-- Indirect labour: the site clockings begun in the period (the week is taken and not used here).
CREATE FUNCTION rppsp_COSTINGS_LABOUR_INDIRECT_Select(DateFrom timestamp, DateTo timestamp,
    WeekStart timestamp DEFAULT NULL, WeekEnd timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Person" uuid, "Site" uuid, "Date From" timestamp, "Date To" timestamp, "Minutes" integer,
               "Lunch Minutes" integer, "PayType" text, "Hourly Rate" numeric, "Overtime Rate" numeric, "Salary" numeric,
               "On Cost Rate" numeric)
LANGUAGE sql AS $$
    SELECT c.ID, c.Person, c.Site, c.Clocked_In, coalesce(c.Clocked_Out, localtimestamp),
           floor(extract(epoch FROM coalesce(c.Clocked_Out, localtimestamp) - c.Clocked_In) / 60)::integer, c.Lunch_Minutes,
           p.PayType, p.HourlyPayRate, p.OvertimePayRate, p.Salary, coalesce(g.GangOnCost, 0)
    FROM tblPERSON_TIME_OF_ATTENDANCE_SITE c
    JOIN tblPEOPLE p ON p.ID = c.Person
    LEFT JOIN tblSUPPLIER g ON g.ID = p.Gang
    WHERE c.Clocked_In BETWEEN $1 AND $2
    ORDER BY c.Person, c.Clocked_In
$$;

-- The people who clocked on site or worked on a line in the period, with their pay rates and the
-- hours before overtime (a day, each weekday and the week).
CREATE FUNCTION rppsp_COSTINGS_PeopleInFactory_List(DateFrom timestamp, DateTo timestamp)
RETURNS TABLE ("ID" uuid, "Normal Hours" numeric, "Normal Hours Weekly" integer, "Hourly Pay Rate" numeric,
               "Overtime Pay Rate" numeric, "Normal Hours Monday" integer, "Normal Hours Tuesday" integer,
               "Normal Hours Wednesday" integer, "Normal Hours Thursday" integer, "Normal Hours Friday" integer,
               "Normal Hours Saturday" integer, "Normal Hours Sunday" integer)
LANGUAGE sql AS $$
    SELECT p.ID, p.NormalHours, p.HoursBeforeOvertime_Weekly, p.HourlyPayRate, p.OvertimePayRate,
           p.HoursBeforeOvertime_Monday, p.HoursBeforeOvertime_Tuesday, p.HoursBeforeOvertime_Wednesday,
           p.HoursBeforeOvertime_Thursday, p.HoursBeforeOvertime_Friday, p.HoursBeforeOvertime_Saturday,
           p.HoursBeforeOvertime_Sunday
    FROM tblPEOPLE p
    WHERE EXISTS (SELECT 1 FROM tblPERSON_TIME_OF_ATTENDANCE_SITE c WHERE c.Person = p.ID AND c.Clocked_In BETWEEN $1 AND $2)
       OR EXISTS (SELECT 1 FROM tblPRODUCTION_LINE_PERSON_ALLOCATIONS a WHERE a.Person = p.ID AND a.StartDate BETWEEN $1 AND $2)
    ORDER BY p.Surname, p.FirstName
$$;
