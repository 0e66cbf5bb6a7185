-- DalviTra.Time_of_Attendance_Clocking: a person's clockings on site (the clocking terminal 052).

-- One clocking by its ID, or a person's latest.
CREATE FUNCTION rppsp_Person_Time_Of_Attendance_Site_Detail_Select(ID uuid DEFAULT NULL, Person uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Person" uuid, "Clocked_In" timestamp, "Clocked_Out" timestamp, "Last_Updated" timestamp,
               "Last_Updated_By" uuid, "Site" uuid, "Lunch_Minutes" integer)
LANGUAGE sql AS $$
    SELECT c.ID, c.Person, c.Clocked_In, c.Clocked_Out, c.Last_Updated, c.Last_Updated_By, c.Site, c.Lunch_Minutes
    FROM tblPERSON_TIME_OF_ATTENDANCE_SITE c
    WHERE ($1 IS NULL OR c.ID = $1) AND ($2 IS NULL OR c.Person = $2)
    ORDER BY c.Clocked_In DESC LIMIT 1
$$;

-- A clocking in, now unless the times are given.
CREATE FUNCTION rppsp_Person_Time_Of_Attendance_Site_Detail_Insert(Person uuid, LastUpdatedBy uuid, Site uuid,
    ClockedIn timestamp DEFAULT NULL, ClockedOut timestamp DEFAULT NULL, LunchMinutes integer DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblPERSON_TIME_OF_ATTENDANCE_SITE (Person, Last_Updated_By, Site, Clocked_In, Clocked_Out, Lunch_Minutes)
    VALUES ($1, $2, $3, coalesce($4, now()), $5, coalesce($6, 0)) RETURNING ID
$$;

CREATE FUNCTION rppsp_Person_Time_Of_Attendance_Site_Detail_Update(ID uuid, ClockedIn timestamp, LunchMinutes integer,
    ClockedOut timestamp, LastUpdatedBy uuid, Site uuid)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblPERSON_TIME_OF_ATTENDANCE_SITE SET Clocked_In = $2, Lunch_Minutes = $3, Clocked_Out = $4,
        Last_Updated_By = $5, Site = $6, Last_Updated = now()
    WHERE tblPERSON_TIME_OF_ATTENDANCE_SITE.ID = $1 RETURNING ID
$$;
