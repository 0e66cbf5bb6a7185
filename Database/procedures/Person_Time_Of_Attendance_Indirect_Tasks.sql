-- DalviTra.Person_Time_Of_Attendance_Indirect_Tasks: a person's time on indirect tasks (the
-- clocking terminal 052).

-- One task time by its ID, or a person's latest.
CREATE FUNCTION rppsp_Person_Time_Of_Attendance_Indirect_Tasks_Select(ID uuid DEFAULT NULL, Person uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Person" uuid, "Task" uuid, "ClockedIn" timestamp, "ClockedOut" timestamp,
               "LastModified" timestamp, "LastModifiedBy" uuid, "LunchMinutes" integer, "TotalMinutes" integer,
               "NormalMinutes" integer, "OvertimeMinutes" integer, "TotalPay" numeric, "TotalOvertimePay" numeric)
LANGUAGE sql AS $$
    SELECT t.ID, t.Person, t.Task, t.ClockedIn, t.ClockedOut, t.LastModified, t.LastModifiedBy, t.LunchMinutes,
           t.TotalMinutes, t.NormalMinutes, t.OvertimeMinutes, t.TotalPay, t.TotalOvertimePay
    FROM tblPERSON_TIME_OF_ATTENDANCE_INDIRECT_TASKS t
    WHERE ($1 IS NULL OR t.ID = $1) AND ($2 IS NULL OR t.Person = $2)
    ORDER BY t.ClockedIn DESC LIMIT 1
$$;

CREATE FUNCTION rppsp_Person_Time_Of_Attendance_Indirect_Tasks_Insert(Person uuid, Task uuid, ClockedIn timestamp,
    ClockedOut timestamp, LastModifiedBy uuid, LunchMinutes integer, TotalMinutes integer, NormalMinutes integer,
    OvertimeMinutes integer, TotalPay numeric, TotalOvertimePay numeric)
RETURNS TABLE ("ID" uuid) LANGUAGE sql AS $$
    INSERT INTO tblPERSON_TIME_OF_ATTENDANCE_INDIRECT_TASKS (Person, Task, ClockedIn, ClockedOut, LastModifiedBy,
        LunchMinutes, TotalMinutes, NormalMinutes, OvertimeMinutes, TotalPay, TotalOvertimePay)
    VALUES ($1, $2, $3, $4, $5, $6, $7, $8, $9, $10, $11) RETURNING ID
$$;

CREATE FUNCTION rppsp_Person_Time_Of_Attendance_Indirect_Tasks_Update(ID uuid, Person uuid, Task uuid,
    ClockedIn timestamp, ClockedOut timestamp, LastModifiedBy uuid, LunchMinutes integer, TotalMinutes integer,
    NormalMinutes integer, OvertimeMinutes integer, TotalPay numeric, TotalOvertimePay numeric)
RETURNS TABLE ("ID" uuid) LANGUAGE sql AS $$
    UPDATE tblPERSON_TIME_OF_ATTENDANCE_INDIRECT_TASKS SET Person = $2, Task = $3, ClockedIn = $4, ClockedOut = $5,
        LastModifiedBy = $6, LunchMinutes = $7, TotalMinutes = $8, NormalMinutes = $9, OvertimeMinutes = $10,
        TotalPay = $11, TotalOvertimePay = $12, LastModified = now()
    WHERE tblPERSON_TIME_OF_ATTENDANCE_INDIRECT_TASKS.ID = $1 RETURNING ID
$$;

-- The task times (of a task, of a person, or all) that overlap DateFrom to DateTo; an open one has
-- no end. Minutes are those worked so far, less lunch. People Allocation Maintenance (029) shows
-- them by day, and the labour costing counts and splits them.
CREATE FUNCTION rppsp_Person_Time_Of_Attendance_Indirect_Tasks_List(PeopleEncryptionKey text DEFAULT NULL,
    EncryptionKey text DEFAULT NULL, Task uuid DEFAULT NULL, Person uuid DEFAULT NULL, DateFrom timestamp DEFAULT NULL,
    DateTo timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Person" uuid, "Name" text, "Task" uuid, "Task Name" text, "Clocked In" timestamp,
               "Clocked Out" timestamp, "Lunch Minutes" integer, "Minutes" integer, "Last Modified" timestamp,
               "LastModifiedBy" uuid)
LANGUAGE sql AS $$
    SELECT t.ID, t.Person, p.FirstName || ' ' || p.Surname, t.Task, k.Name, t.ClockedIn, t.ClockedOut, t.LunchMinutes,
           greatest(0, floor(extract(epoch FROM coalesce(t.ClockedOut, localtimestamp) - t.ClockedIn) / 60) - t.LunchMinutes)::integer,
           t.LastModified, t.LastModifiedBy
    FROM tblPERSON_TIME_OF_ATTENDANCE_INDIRECT_TASKS t
    JOIN tblPEOPLE p ON p.ID = t.Person
    JOIN tblLABOUR_INDIRECT_TASKS k ON k.ID = t.Task
    WHERE ($3 IS NULL OR t.Task = $3) AND ($4 IS NULL OR t.Person = $4)
      AND ($5 IS NULL OR coalesce(t.ClockedOut, 'infinity') >= $5) AND ($6 IS NULL OR t.ClockedIn <= $6)
    ORDER BY t.ClockedIn, p.Surname, p.FirstName
$$;

-- The person's task times that overlap DateFrom to DateTo (an open period has no end).
CREATE FUNCTION rppsp_Person_Time_Of_Attendance_Indirect_Tasks_Validate_Dates(Person uuid, DateFrom timestamp,
    DateTo timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid) LANGUAGE sql AS $$
    SELECT t.ID FROM tblPERSON_TIME_OF_ATTENDANCE_INDIRECT_TASKS t
    WHERE t.Person = $1 AND t.ClockedIn < coalesce($3, 'infinity') AND coalesce(t.ClockedOut, 'infinity') > $2
$$;

CREATE FUNCTION rppsp_Person_Time_Of_Attendance_Indirect_Tasks_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPERSON_TIME_OF_ATTENDANCE_INDIRECT_TASKS WHERE tblPERSON_TIME_OF_ATTENDANCE_INDIRECT_TASKS.ID = $1
$$;
