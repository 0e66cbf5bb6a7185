-- Processed labour costs (DalviTra.FieldLabour_Cost), in the field-labour database. A gang is the
-- labour supplier of the cost's worker: with NoGang only the business's own payroll (workers of no
-- gang), else with Gang only that gang's workers, else everyone.
CREATE FUNCTION consp_JOB_COST_List(Partner uuid, JobDate_From date, JobDate_To date, Gang uuid DEFAULT NULL,
                                    NoGang boolean DEFAULT false)
RETURNS TABLE ("ID" uuid, "Partner" uuid, "Person" uuid, "Person_External_Code" text, "Person_FullName" text,
               "Job_Date" date, "TimeOn" timestamp, "TimeOff" timestamp, "BreakTime_Minutes" integer, "Task" uuid,
               "Task_Name" text, "Crop" uuid, "Crop_Name" text, "Minutes_Normal_Time" integer,
               "Minutes_Overtime" integer, "Minutes_Total" integer, "Pay_Rate_Normal" numeric,
               "Pay_Rate_Overtime" numeric, "Pay_Amount_Normal" numeric, "Pay_Amount_Overtime" numeric,
               "Pay_Amount_Total" numeric, "Exported" boolean, "Normal_Minutes_Before_Overtime" integer)
LANGUAGE sql AS $$
    SELECT c.ID, c.Partner, c.Person, c.Person_External_Code, c.Person_FullName, c.Job_Date, c.TimeOn, c.TimeOff,
        c.BreakTime_Minutes, c.Task, c.Task_Name, c.Crop, c.Crop_Name, c.Minutes_Normal_Time, c.Minutes_Overtime,
        c.Minutes_Total, c.Pay_Rate_Normal, c.Pay_Rate_Overtime, c.Pay_Amount_Normal, c.Pay_Amount_Overtime,
        c.Pay_Amount_Total, c.Exported, c.Normal_Minutes_Before_Overtime
    FROM Job_Costs c JOIN People p ON p.ID = c.Person
    WHERE c.Partner = $1 AND c.Job_Date BETWEEN $2 AND $3
      AND CASE WHEN coalesce($5, false) THEN p.Gang IS NULL ELSE $4 IS NULL OR p.Gang = $4 END
    ORDER BY c.Person_FullName, c.Job_Date, c.Crop_Name, c.Task_Name
$$;

-- The costs summed by crop and task (one sheet of the cost export per gang).
CREATE FUNCTION consp_JOB_COST_CROP_TASK_List(Partner uuid, JobDate_From date, JobDate_To date, Gang uuid DEFAULT NULL,
                                              NoGang boolean DEFAULT false)
RETURNS TABLE ("Crop_Name" text, "Task_Name" text, "Minutes_Normal_Time" integer, "Minutes_Overtime" integer,
               "Minutes_Total" integer, "Pay_Amount_Normal" numeric, "Pay_Amount_Overtime" numeric,
               "Pay_Amount_Total" numeric)
LANGUAGE sql AS $$
    SELECT c.Crop_Name, c.Task_Name, sum(c.Minutes_Normal_Time)::integer, sum(c.Minutes_Overtime)::integer,
        sum(c.Minutes_Total)::integer, sum(c.Pay_Amount_Normal), sum(c.Pay_Amount_Overtime), sum(c.Pay_Amount_Total)
    FROM Job_Costs c JOIN People p ON p.ID = c.Person
    WHERE c.Partner = $1 AND c.Job_Date BETWEEN $2 AND $3
      AND CASE WHEN coalesce($5, false) THEN p.Gang IS NULL ELSE $4 IS NULL OR p.Gang = $4 END
    GROUP BY c.Crop_Name, c.Task_Name
    ORDER BY c.Crop_Name, c.Task_Name
$$;

-- The labour cost report's rows: each worker's costs, with the worker's gang.
CREATE FUNCTION consp_REPORTING_LABOUR_COST(Partner uuid, DateFrom timestamp, DateTo timestamp,
                                            NoGang boolean DEFAULT false, Gang uuid DEFAULT NULL)
RETURNS TABLE ("Gang" uuid, "Person_External_Code" text, "Person_FullName" text, "Job_Date" date,
               "Crop_Name" text, "Task_Name" text, "Minutes_Normal_Time" integer, "Minutes_Overtime" integer,
               "Minutes_Total" integer, "Pay_Amount_Normal" numeric, "Pay_Amount_Overtime" numeric,
               "Pay_Amount_Total" numeric)
LANGUAGE sql AS $$
    SELECT p.Gang, c.Person_External_Code, c.Person_FullName, c.Job_Date, c.Crop_Name, c.Task_Name,
        c.Minutes_Normal_Time, c.Minutes_Overtime, c.Minutes_Total, c.Pay_Amount_Normal, c.Pay_Amount_Overtime,
        c.Pay_Amount_Total
    FROM Job_Costs c JOIN People p ON p.ID = c.Person
    WHERE c.Partner = $1 AND c.Job_Date BETWEEN $2::date AND $3
      AND CASE WHEN coalesce($4, false) THEN p.Gang IS NULL ELSE $5 IS NULL OR p.Gang = $5 END
    ORDER BY c.Person_FullName, c.Job_Date, c.Crop_Name, c.Task_Name
$$;

-- The same report for the business's own payroll: workers of no gang only.
CREATE FUNCTION consp_REPORTING_LABOUR_COST_NO_GANG(Partner uuid, DateFrom timestamp, DateTo timestamp,
                                                    NoGang boolean DEFAULT true, Gang uuid DEFAULT NULL)
RETURNS TABLE ("Person_External_Code" text, "Person_FullName" text, "Job_Date" date, "Crop_Name" text,
               "Task_Name" text, "Minutes_Normal_Time" integer, "Minutes_Overtime" integer, "Minutes_Total" integer,
               "Pay_Amount_Normal" numeric, "Pay_Amount_Overtime" numeric, "Pay_Amount_Total" numeric)
LANGUAGE sql AS $$
    SELECT c.Person_External_Code, c.Person_FullName, c.Job_Date, c.Crop_Name, c.Task_Name, c.Minutes_Normal_Time,
        c.Minutes_Overtime, c.Minutes_Total, c.Pay_Amount_Normal, c.Pay_Amount_Overtime, c.Pay_Amount_Total
    FROM Job_Costs c JOIN People p ON p.ID = c.Person
    WHERE c.Partner = $1 AND c.Job_Date BETWEEN $2::date AND $3 AND p.Gang IS NULL
    ORDER BY c.Person_FullName, c.Job_Date, c.Crop_Name, c.Task_Name
$$;

-- A processed cost is stored by worker, crop, task and day: processing the week again replaces
-- that day's row with the new figures.
CREATE FUNCTION consp_JOB_COST_Insert(Partner uuid, Person uuid, Person_FullName text, Job_Date date,
    TimeOn timestamp, TimeOff timestamp, BreakTime integer, Task uuid, Task_Name text, Crop uuid, Crop_Name text,
    Person_External_Code text, Exported boolean, Minutes_Normal_Time integer, Minutes_Overtime integer,
    Minutes_Total integer, Pay_Rate_Normal numeric, Pay_Rate_Overtime numeric, Pay_Amount_Normal numeric,
    Pay_Amount_Overtime numeric, Pay_Amount_Total numeric, Normal_Minutes_Before_Overtime integer,
    ID uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO Job_Costs AS c (ID, Partner, Person, Person_FullName, Job_Date, TimeOn, TimeOff, BreakTime_Minutes,
        Task, Task_Name, Crop, Crop_Name, Person_External_Code, Exported, Minutes_Normal_Time, Minutes_Overtime,
        Minutes_Total, Pay_Rate_Normal, Pay_Rate_Overtime, Pay_Amount_Normal, Pay_Amount_Overtime, Pay_Amount_Total,
        Normal_Minutes_Before_Overtime)
    VALUES (coalesce($23, gen_random_uuid()), $1, $2, $3, $4, $5, $6, $7, $8, $9, $10, $11, $12, $13, $14, $15,
        $16, $17, $18, $19, $20, $21, $22)
    ON CONFLICT (Partner, Task, Crop, Person, Job_Date) DO UPDATE SET Person_FullName = EXCLUDED.Person_FullName,
        TimeOn = EXCLUDED.TimeOn, TimeOff = EXCLUDED.TimeOff, BreakTime_Minutes = EXCLUDED.BreakTime_Minutes,
        Task_Name = EXCLUDED.Task_Name, Crop_Name = EXCLUDED.Crop_Name,
        Person_External_Code = EXCLUDED.Person_External_Code, Exported = EXCLUDED.Exported,
        Minutes_Normal_Time = EXCLUDED.Minutes_Normal_Time, Minutes_Overtime = EXCLUDED.Minutes_Overtime,
        Minutes_Total = EXCLUDED.Minutes_Total, Pay_Rate_Normal = EXCLUDED.Pay_Rate_Normal,
        Pay_Rate_Overtime = EXCLUDED.Pay_Rate_Overtime, Pay_Amount_Normal = EXCLUDED.Pay_Amount_Normal,
        Pay_Amount_Overtime = EXCLUDED.Pay_Amount_Overtime, Pay_Amount_Total = EXCLUDED.Pay_Amount_Total,
        Normal_Minutes_Before_Overtime = EXCLUDED.Normal_Minutes_Before_Overtime
    RETURNING c.ID
$$;

-- A worker's cost for a crop and task on a day goes when the time entry behind it is changed to
-- another worker or deleted.
CREATE FUNCTION consp_JOB_COST_Delete(Task uuid, Crop uuid, Partner uuid, Person uuid, JobDate date)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM Job_Costs
    WHERE Job_Costs.Task = $1 AND Job_Costs.Crop = $2 AND Job_Costs.Partner = $3 AND Job_Costs.Person = $4
      AND Job_Costs.Job_Date = $5
$$;
