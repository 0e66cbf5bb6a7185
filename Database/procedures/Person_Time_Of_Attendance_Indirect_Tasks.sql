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
