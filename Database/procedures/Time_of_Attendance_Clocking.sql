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

-- The clockings (of a person, or everyone's) that overlap DateFrom to DateTo; an open clocking has
-- no end. People Allocation Maintenance (029) shows them by day.
CREATE FUNCTION rppsp_Person_Time_Of_Attendance_Site_List(PeopleEncryptionKey text DEFAULT NULL, Person uuid DEFAULT NULL,
    DateFrom timestamp DEFAULT NULL, DateTo timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Person" uuid, "Name" text, "Site" text, "Clocked In" timestamp, "Clocked Out" timestamp,
               "Lunch Minutes" integer, "Last Updated" timestamp)
LANGUAGE sql AS $$
    SELECT c.ID, c.Person, p.FirstName || ' ' || p.Surname, s.Name, c.Clocked_In, c.Clocked_Out, c.Lunch_Minutes,
           c.Last_Updated
    FROM tblPERSON_TIME_OF_ATTENDANCE_SITE c
    JOIN tblPEOPLE p ON p.ID = c.Person
    JOIN tblSITE s ON s.ID = c.Site
    WHERE ($2 IS NULL OR c.Person = $2) AND ($3 IS NULL OR coalesce(c.Clocked_Out, 'infinity') >= $3)
      AND ($4 IS NULL OR c.Clocked_In <= $4)
    ORDER BY c.Clocked_In, p.Surname, p.FirstName
$$;

-- The person's clockings that overlap DateFrom to DateTo (an open period has no end).
CREATE FUNCTION rppsp_Person_Time_Of_Attendance_Site_Validate_Dates(Person uuid, DateFrom timestamp,
    DateTo timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid) LANGUAGE sql AS $$
    SELECT c.ID FROM tblPERSON_TIME_OF_ATTENDANCE_SITE c
    WHERE c.Person = $1 AND c.Clocked_In < coalesce($3, 'infinity') AND coalesce(c.Clocked_Out, 'infinity') > $2
$$;

CREATE FUNCTION rppsp_Person_Time_Of_Attendance_Site_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPERSON_TIME_OF_ATTENDANCE_SITE WHERE tblPERSON_TIME_OF_ATTENDANCE_SITE.ID = $1
$$;

-- The clockings begun between DateFrom and DateTo (at a site, of a person, when given), for the
-- bulk edit of a day's clockings.
CREATE FUNCTION rppsp_Person_Time_Of_Attendance_Site_Bulk_Edit_List(PeopleEncryptionKey text DEFAULT NULL,
    DateFrom timestamp DEFAULT NULL, DateTo timestamp DEFAULT NULL, Site uuid DEFAULT NULL, Person uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Person ID" uuid, "Person" text, "Site" text, "Clocked In" timestamp, "Clocked Out" timestamp,
               "Lunch Minutes" integer)
LANGUAGE sql AS $$
    SELECT c.ID, c.Person, p.FirstName || ' ' || p.Surname, s.Name, c.Clocked_In, c.Clocked_Out, c.Lunch_Minutes
    FROM tblPERSON_TIME_OF_ATTENDANCE_SITE c
    JOIN tblPEOPLE p ON p.ID = c.Person
    JOIN tblSITE s ON s.ID = c.Site
    WHERE c.Clocked_In BETWEEN $2 AND $3 AND ($4 IS NULL OR c.Site = $4) AND ($5 IS NULL OR c.Person = $5)
    ORDER BY p.Surname, p.FirstName, c.Clocked_In
$$;
