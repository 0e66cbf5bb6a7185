-- DalviTra.Labour, in its plainest form: the pay a labour costing run writes for a day, and the
-- minutes already paid in a period (for the hours before overtime in a week). 048_CostingRun owns
-- this file.

CREATE FUNCTION rppsp_COSTINGS_LABOUR_WorkedMinutes(Person uuid, DateFrom timestamp, DateTo timestamp)
RETURNS TABLE ("Minutes" integer) LANGUAGE sql AS $$
    SELECT coalesce(sum(w.NormalMinutes + w.OvertimeMinutes), 0)::integer FROM tblCOSTINGS_LABOUR_PAY w
    WHERE w.Person = $1 AND w.WorkedDate BETWEEN CAST($2 AS date) AND CAST($3 AS date)
$$;

-- The day's pay of every person goes before a run writes it again.
CREATE FUNCTION rppsp_COSTINGS_Labour_Pay_Delete(WorkedDate timestamp)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblCOSTINGS_LABOUR_PAY WHERE tblCOSTINGS_LABOUR_PAY.WorkedDate = CAST($1 AS date)
$$;

CREATE FUNCTION rppsp_COSTINGS_Labour_Pay_Insert(Person uuid, WorkedDate timestamp, NormalHours numeric,
    NormalPayRate numeric, OvertimePayRate numeric, NormalMinutes integer, OvertimeMinutes integer,
    NormalTimePay numeric, OvertimePay numeric, GrossPay numeric, LastUpdatedBy uuid)
RETURNS void LANGUAGE sql AS $$
    INSERT INTO tblCOSTINGS_LABOUR_PAY (Person, WorkedDate, NormalHours, NormalPayRate, OvertimePayRate, NormalMinutes,
        OvertimeMinutes, NormalTimePay, OvertimePay, GrossPay, LastUpdatedBy)
    VALUES ($1, CAST($2 AS date), $3, $4, $5, $6, $7, $8, $9, $10, $11)
$$;

-- The labour cost reports (074_Reporting), read from the pay the labour costing run wrote a person
-- a day (tblCOSTINGS_LABOUR_PAY) between two dates. Active keeps only enabled people; a person or
-- gang left out (NULL) takes all (AllGangs takes all gangs, else only the gang given). A gang's
-- on-cost is its supplier's GangOnCost percentage of the gross pay. The key is taken, not used.
CREATE FUNCTION rppsp_REPORTING_People_Labour_Cost(PeopleEncryptionKey text, DateFrom timestamp, DateTo timestamp,
    Active boolean DEFAULT false, Person uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "First Name" text, "Surname" text, "Gang" text, "Normal Minutes" integer,
               "Overtime Minutes" integer, "Normal Pay" numeric, "Overtime Pay" numeric, "Gross Pay" numeric)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, p.FirstName, p.Surname, g.Name, sum(w.NormalMinutes)::integer, sum(w.OvertimeMinutes)::integer,
           sum(w.NormalTimePay), sum(w.OvertimePay), sum(w.GrossPay)
    FROM tblCOSTINGS_LABOUR_PAY w
    JOIN tblPEOPLE p ON p.ID = w.Person
    LEFT JOIN tblSUPPLIER g ON g.ID = p.Gang
    WHERE w.WorkedDate BETWEEN CAST($2 AS date) AND CAST($3 AS date) AND (NOT $4 OR p.Enabled) AND ($5 IS NULL OR p.ID = $5)
    GROUP BY p.ID, p.Number, p.FirstName, p.Surname, g.Name
    ORDER BY p.Surname, p.FirstName
$$;

-- The same pay a day at a time, for checking what each day paid.
CREATE FUNCTION rppsp_REPORTING_People_Labour_Cost_Audit(PeopleEncryptionKey text, DateFrom timestamp, DateTo timestamp,
    Active boolean DEFAULT false, Person uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "First Name" text, "Surname" text, "Worked Date" date, "Normal Hours" numeric,
               "Normal Pay Rate" numeric, "Overtime Pay Rate" numeric, "Normal Minutes" integer, "Overtime Minutes" integer,
               "Normal Pay" numeric, "Overtime Pay" numeric, "Gross Pay" numeric)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, p.FirstName, p.Surname, w.WorkedDate, w.NormalHours, w.NormalPayRate, w.OvertimePayRate,
           w.NormalMinutes, w.OvertimeMinutes, w.NormalTimePay, w.OvertimePay, w.GrossPay
    FROM tblCOSTINGS_LABOUR_PAY w
    JOIN tblPEOPLE p ON p.ID = w.Person
    WHERE w.WorkedDate BETWEEN CAST($2 AS date) AND CAST($3 AS date) AND (NOT $4 OR p.Enabled) AND ($5 IS NULL OR p.ID = $5)
    ORDER BY p.Surname, p.FirstName, w.WorkedDate
$$;

-- One line a gang member, with the gang's on-cost; an open end date runs to today.
CREATE FUNCTION rppsp_REPORTING_Gang_Labour_Cost(PeopleEncryptionKey text, DateFrom timestamp, DateTo timestamp,
    AllGangs boolean, Gang uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Gang" text, "Number" integer, "First Name" text, "Surname" text, "Minutes" integer,
               "Gross Pay" numeric, "GangOnCost" numeric, "On Cost" numeric, "Total Cost" numeric)
LANGUAGE sql AS $$
    SELECT p.ID, g.Name, p.Number, p.FirstName, p.Surname, sum(w.NormalMinutes + w.OvertimeMinutes)::integer,
           sum(w.GrossPay), g.GangOnCost, round(sum(w.GrossPay) * g.GangOnCost / 100, 2),
           sum(w.GrossPay) + round(sum(w.GrossPay) * g.GangOnCost / 100, 2)
    FROM tblCOSTINGS_LABOUR_PAY w
    JOIN tblPEOPLE p ON p.ID = w.Person
    JOIN tblSUPPLIER g ON g.ID = p.Gang
    WHERE w.WorkedDate BETWEEN CAST($2 AS date) AND CAST(coalesce($3, localtimestamp) AS date) AND ($4 OR p.Gang = $5)
    GROUP BY p.ID, g.Name, p.Number, p.FirstName, p.Surname, g.GangOnCost
    ORDER BY g.Name, p.Surname, p.FirstName
$$;

-- The same a gang member a day.
CREATE FUNCTION rppsp_REPORTING_Gang_Labour_Cost_By_Day(PeopleEncryptionKey text, DateFrom timestamp, DateTo timestamp,
    AllGangs boolean, Gang uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Gang" text, "Worked Date" date, "Number" integer, "First Name" text, "Surname" text,
               "Minutes" integer, "Gross Pay" numeric, "GangOnCost" numeric, "On Cost" numeric, "Total Cost" numeric)
LANGUAGE sql AS $$
    SELECT p.ID, g.Name, w.WorkedDate, p.Number, p.FirstName, p.Surname, (w.NormalMinutes + w.OvertimeMinutes)::integer,
           w.GrossPay, g.GangOnCost, round(w.GrossPay * g.GangOnCost / 100, 2), w.GrossPay + round(w.GrossPay * g.GangOnCost / 100, 2)
    FROM tblCOSTINGS_LABOUR_PAY w
    JOIN tblPEOPLE p ON p.ID = w.Person
    JOIN tblSUPPLIER g ON g.ID = p.Gang
    WHERE w.WorkedDate BETWEEN CAST($2 AS date) AND CAST(coalesce($3, localtimestamp) AS date) AND ($4 OR p.Gang = $5)
    ORDER BY g.Name, w.WorkedDate, p.Surname, p.FirstName
$$;

-- Gross pay a person (of all gangs, or of one gang, own labour having none).
CREATE FUNCTION rppsp_REPORTING_People_Gross_Pay(DateFrom timestamp, DateTo timestamp, AllGangs boolean,
    Gang uuid DEFAULT NULL, PeopleEncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "External Number" text, "First Name" text, "Surname" text, "Gang" text,
               "Normal Minutes" integer, "Overtime Minutes" integer, "Gross Pay" numeric)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, p.ExternalNumber, p.FirstName, p.Surname, g.Name, sum(w.NormalMinutes)::integer,
           sum(w.OvertimeMinutes)::integer, sum(w.GrossPay)
    FROM tblCOSTINGS_LABOUR_PAY w
    JOIN tblPEOPLE p ON p.ID = w.Person
    LEFT JOIN tblSUPPLIER g ON g.ID = p.Gang
    WHERE w.WorkedDate BETWEEN CAST($1 AS date) AND CAST($2 AS date) AND ($3 OR p.Gang = $4)
    GROUP BY p.ID, p.Number, p.ExternalNumber, p.FirstName, p.Surname, g.Name
    ORDER BY p.Surname, p.FirstName
$$;

-- The indirect tasks people clocked between two times, with their minutes and pay.
CREATE FUNCTION rppsp_REPORTING_People_On_Indirect_Task(DateFrom timestamp, DateTo timestamp, Active boolean DEFAULT false,
    PeopleEncryptionKey text DEFAULT NULL, Person uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "First Name" text, "Surname" text, "Task" text, "Clocked In" timestamp,
               "Clocked Out" timestamp, "Minutes" integer, "Pay" numeric)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, p.FirstName, p.Surname, t.Name, a.ClockedIn, a.ClockedOut, a.TotalMinutes,
           a.TotalPay + a.TotalOvertimePay
    FROM tblPERSON_TIME_OF_ATTENDANCE_INDIRECT_TASKS a
    JOIN tblPEOPLE p ON p.ID = a.Person
    JOIN tblLABOUR_INDIRECT_TASKS t ON t.ID = a.Task
    WHERE a.ClockedIn BETWEEN $1 AND $2 AND (NOT $3 OR p.Enabled) AND ($5 IS NULL OR p.ID = $5)
    ORDER BY p.Surname, p.FirstName, a.ClockedIn
$$;
