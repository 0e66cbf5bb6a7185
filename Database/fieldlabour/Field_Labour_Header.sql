-- Jobs (DalviTra.Field_Labour_Header), in the field-labour database.
CREATE FUNCTION consp_JOB_Select(ID uuid, Partner uuid)
RETURNS TABLE ("ID" uuid, "Crop" uuid, "Task" uuid, "Partner" uuid, "Job_Date" date, "LastModifiedBy" uuid,
               "Crop_Name" text, "Task_Name" text, "Rig" uuid, "Time_Started" timestamp, "Time_Stopped" timestamp,
               "Comments" text, "Rig_Name" text)
LANGUAGE sql AS $$
    SELECT j.ID, j.Crop, j.Task, j.Partner, j.Job_Date, j.LastModifiedBy, c.Name, t.Name, j.Rig,
        j.Time_Started, j.Time_Stopped, j.Comments, r.Name
    FROM Jobs j JOIN Crops c ON c.ID = j.Crop JOIN Tasks t ON t.ID = j.Task LEFT JOIN Rigs r ON r.ID = j.Rig
    WHERE j.ID = $1 AND j.Partner = $2
$$;

-- The labour of the jobs from FromDate to ToDate (open-ended without it): one row per worker's
-- time entry, with the job (ID) and the entry (Detail_ID). Time_Started and Time_Started1 are the
-- job's start and stop times, which the review screen hides.
CREATE FUNCTION consp_JOB_LABOUR_List(Partner uuid, FromDate timestamp, ToDate timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Detail_ID" uuid, "Partner" uuid, "Crop" uuid, "Task" uuid, "Person" uuid,
               "Job Date" date, "Crop Name" text, "Task Name" text, "Rig Name" text, "External Number" text,
               "Full Name" text, "Time On" timestamp, "Time Off" timestamp, "Break" integer, "Comments" text,
               "Processed" boolean, "Exported" boolean, "Time_Started" timestamp, "Time_Started1" timestamp)
LANGUAGE sql AS $$
    SELECT j.ID, d.ID, j.Partner, j.Crop, j.Task, d.Person, j.Job_Date, c.Name, t.Name, r.Name,
        p.ExternalNumber, p.FirstName || ' ' || p.Surname, d.TimeOn, d.TimeOff, d.BreakTime_Minutes,
        j.Comments, d.Processed, d.Exported, j.Time_Started, j.Time_Stopped
    FROM Jobs j
    JOIN Job_Details d ON d.Job = j.ID
    JOIN People p ON p.ID = d.Person
    JOIN Crops c ON c.ID = j.Crop
    JOIN Tasks t ON t.ID = j.Task
    LEFT JOIN Rigs r ON r.ID = j.Rig
    WHERE j.Partner = $1 AND j.Job_Date >= $2::date AND ($3 IS NULL OR j.Job_Date <= $3::date)
    ORDER BY j.Job_Date, c.Name, t.Name, p.Surname, p.FirstName, d.TimeOn
$$;
