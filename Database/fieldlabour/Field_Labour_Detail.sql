-- Workers' time entries on jobs (DalviTra.Field_Labour_Detail), in the field-labour database.
CREATE FUNCTION consp_JOB_LABOUR_DETAIL(ID uuid, Partner uuid)
RETURNS TABLE ("ID" uuid, "Full Name" text, "Time On" timestamp, "Time Off" timestamp, "Job" uuid, "Partner" uuid,
               "Person" uuid, "Exported" boolean, "Processed" boolean, "BreakTime_Minutes" integer)
LANGUAGE sql AS $$
    SELECT d.ID, p.FirstName || ' ' || p.Surname, d.TimeOn, d.TimeOff, d.Job, d.Partner, d.Person,
        d.Exported, d.Processed, d.BreakTime_Minutes
    FROM Job_Details d JOIN People p ON p.ID = d.Person
    WHERE d.ID = $1 AND d.Partner = $2
$$;

CREATE FUNCTION consp_JOB_DETAIL_Update(ID uuid, Job uuid, Partner uuid, Person uuid, TimeOn timestamp,
                                        TimeOff timestamp, Processed boolean, Exported boolean, BreakTime_Minutes integer)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE Job_Details SET Job = $2, Person = $4, TimeOn = $5, TimeOff = $6, Processed = $7, Exported = $8,
        BreakTime_Minutes = $9
    WHERE Job_Details.ID = $1 AND Job_Details.Partner = $3 RETURNING ID
$$;

CREATE FUNCTION consp_JOB_DETAIL_Delete(ID uuid, Partner uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM Job_Details WHERE Job_Details.ID = $1 AND Job_Details.Partner = $2
$$;
