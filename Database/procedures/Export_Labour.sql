-- Drarivik.Export_Labour: people's hours by day and task for the "Accu-man" payroll export
-- (055_LabourExport). A person's time on a production line is packing, of the product group whose
-- production order ran longest on that line during the allocation (none when no order ran); time on
-- an indirect task is that task. Only ended times that began between DateFrom and DateTo count, less
-- their lunch minutes. The task code is the group's or the task's Export Labour ID.

-- The hours of the people of one gang (a labour supplier), or with no Gang of the people in no gang
-- (those paid through the payroll). Packing rows have an empty TaskDes, which the export fills from
-- the Product Group; an indirect task's row has its name and no Product Group.
CREATE FUNCTION rppsp_REPORTING_Labour_Acuuman_Export(DateFrom timestamp, DateTo timestamp, Gang uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Employee Number" text, "Surname" text, "First Name" text, "Date" timestamp,
               "Task" text, "TaskDes" text, "Product Group" text, "Hours" numeric)
LANGUAGE sql AS $$
    WITH worked AS (
        SELECT a.Person, a.StartDate AS Started,
               greatest(0, extract(epoch FROM a.EndDate - a.StartDate) / 60 - a.Lunch_Minutes) AS Minutes,
               coalesce(g.Export_Labour_ID, '') AS Task, '' AS TaskDes, coalesce(g.Name, '') AS ProductGroup
        FROM tblPRODUCTION_LINE_PERSON_ALLOCATIONS a
        LEFT JOIN LATERAL (
            SELECT pg.Name, pg.Export_Labour_ID FROM tblPRODUCTION_ORDER o
            JOIN tblPRODUCT p ON p.ID = o.Product
            JOIN tblPRODUCT_GROUP pg ON pg.ID = p.ProductGroup
            WHERE o.ProductionLine = a.ProductionLine AND o.Started < a.EndDate
              AND coalesce(o.Finished, a.EndDate) > a.StartDate
            ORDER BY least(coalesce(o.Finished, a.EndDate), a.EndDate) - greatest(o.Started, a.StartDate) DESC
            LIMIT 1) g ON true
        WHERE a.EndDate IS NOT NULL AND a.StartDate BETWEEN $1 AND $2
        UNION ALL
        SELECT t.Person, t.ClockedIn, greatest(0, extract(epoch FROM t.ClockedOut - t.ClockedIn) / 60 - t.LunchMinutes),
               k.Export_Labour_ID, k.Name, ''
        FROM tblPERSON_TIME_OF_ATTENDANCE_INDIRECT_TASKS t
        JOIN tblLABOUR_INDIRECT_TASKS k ON k.ID = t.Task
        WHERE t.ClockedOut IS NOT NULL AND t.ClockedIn BETWEEN $1 AND $2
    )
    SELECT p.ID, p.ExternalNumber, p.Surname, p.FirstName, date_trunc('day', w.Started), w.Task, w.TaskDes,
           w.ProductGroup, round(sum(w.Minutes) / 60, 2)
    FROM worked w
    JOIN tblPEOPLE p ON p.ID = w.Person
    WHERE p.Gang IS NOT DISTINCT FROM $3
    GROUP BY p.ID, p.ExternalNumber, p.Surname, p.FirstName, date_trunc('day', w.Started), w.Task, w.TaskDes,
             w.ProductGroup
    ORDER BY p.Surname, p.FirstName, date_trunc('day', w.Started), w.TaskDes, w.ProductGroup
$$;

-- The labour cost of each unit packed, by product group, for every gang: the packing hours on the
-- lines and their cost at each person's hourly rate, against the quantity produced by the
-- production orders of that group started between DateFrom and DateTo.
CREATE FUNCTION rppsp_REPORTING_Labour_Acuuman_Export_Unit_Cost(DateFrom timestamp, DateTo timestamp)
RETURNS TABLE ("Task" text, "Product Group" text, "Units" numeric, "Hours" numeric, "Labour Cost" numeric,
               "Unit Cost" numeric)
LANGUAGE sql AS $$
    WITH labour AS (
        SELECT g.ProductGroup, sum(m.Minutes) / 60 AS Hours, sum(m.Minutes / 60 * p.HourlyPayRate) AS Cost
        FROM tblPRODUCTION_LINE_PERSON_ALLOCATIONS a
        JOIN tblPEOPLE p ON p.ID = a.Person
        CROSS JOIN LATERAL (SELECT greatest(0, extract(epoch FROM a.EndDate - a.StartDate) / 60 - a.Lunch_Minutes)
                            AS Minutes) m
        JOIN LATERAL (
            SELECT pr.ProductGroup FROM tblPRODUCTION_ORDER o
            JOIN tblPRODUCT pr ON pr.ID = o.Product
            WHERE o.ProductionLine = a.ProductionLine AND o.Started < a.EndDate
              AND coalesce(o.Finished, a.EndDate) > a.StartDate
            ORDER BY least(coalesce(o.Finished, a.EndDate), a.EndDate) - greatest(o.Started, a.StartDate) DESC
            LIMIT 1) g ON true
        WHERE a.EndDate IS NOT NULL AND a.StartDate BETWEEN $1 AND $2
        GROUP BY g.ProductGroup
    ), made AS (
        SELECT pr.ProductGroup, sum(o.ProducedQty) AS Units
        FROM tblPRODUCTION_ORDER o
        JOIN tblPRODUCT pr ON pr.ID = o.Product
        WHERE o.Started BETWEEN $1 AND $2
        GROUP BY pr.ProductGroup
    )
    SELECT pg.Export_Labour_ID, pg.Name, coalesce(m.Units, 0), round(coalesce(l.Hours, 0), 2),
           round(coalesce(l.Cost, 0), 2), round(l.Cost / nullif(m.Units, 0), 4)
    FROM labour l
    FULL JOIN made m ON m.ProductGroup = l.ProductGroup
    JOIN tblPRODUCT_GROUP pg ON pg.ID = coalesce(l.ProductGroup, m.ProductGroup)
    ORDER BY pg.Name
$$;
