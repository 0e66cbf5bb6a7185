-- DalviTra.Person: the people list, one person, and their insert, update and delete (019), and
-- what the clocking terminal (052) calls. 019_PeopleMaintenance owns this file.

-- Enabled = true lists enabled people only, false lists everyone; AlwaysInclude is listed whatever
-- its state; ClockedIn, when given, keeps only those clocked in (or out).
CREATE FUNCTION rppsp_PEOPLE_List_Select(Enabled boolean, PeopleEncryptionKey text DEFAULT NULL,
    AlwaysInclude uuid DEFAULT NULL, ClockedIn boolean DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "Payroll Code" text, "Salut" text, "First Name" text,
               "Middle Name" text, "Surname" text, "Full Name" text, "Gender" text, "Job Role" text,
               "Site" text, "Gang" text, "Pay Type" text, "Field Worker" boolean, "Clocked In" boolean,
               "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, p.ExternalNumber, p.Salut, p.FirstName, p.MiddleName, p.Surname,
           p.FirstName || ' ' || p.Surname, p.Gender, coalesce(j.Name, ''), coalesce(s.Name, ''),
           coalesce(g.Name, 'OWN LABOUR'), p.PayType, p.FieldWorker, p.ClockedIn, p.Enabled
    FROM tblPEOPLE p
    LEFT JOIN tblJOB_ROLES j ON j.ID = p.JobRole
    LEFT JOIN tblSITE s ON s.ID = p.Site
    LEFT JOIN tblSUPPLIER g ON g.ID = p.Gang
    WHERE p.ID = $3 OR ((p.Enabled OR NOT $1) AND ($4 IS NULL OR p.ClockedIn = $4))
    ORDER BY p.Surname, p.FirstName, p.Number
$$;

-- A new person: their ID and the number they were given.
CREATE FUNCTION rppsp_PEOPLE_Detail_Insert(PeopleEncryptionKey text, Salut text, FirstName text,
    MiddleName text, Surname text, Gender text, DateofBirth timestamp, Enabled boolean,
    AddressLine1 text, AddressLine2 text, AddressLine3 text, Town text, County text, PostCode text,
    HourlyPay numeric, Salary numeric, ClockedIn boolean, HoursBeforeOvertime_Weekly integer,
    ExternalPayCode text, LastModifiedBy uuid, PayType text, OvertimePayRate numeric,
    NormalHours numeric, Identifier text, HoursBeforeOvertime_Monday integer,
    HoursBeforeOvertime_Tuesday integer, HoursBeforeOvertime_Wednesday integer,
    HoursBeforeOvertime_Thursday integer, HoursBeforeOvertime_Friday integer,
    HoursBeforeOvertime_Saturday integer, HoursBeforeOvertime_Sunday integer, FieldWorker boolean,
    JobRole uuid, Site uuid, Gang uuid, Photo bytea, FacialRecognition_PersonID text)
RETURNS TABLE ("ID" uuid, "Number" integer) LANGUAGE sql AS $$
    INSERT INTO tblPEOPLE (Salut, FirstName, MiddleName, Surname, Gender, DateOfBirth, Enabled,
        AddressLine1, AddressLine2, AddressLine3, Town, County, PostCode, HourlyPayRate, Salary, ClockedIn,
        HoursBeforeOvertime_Weekly, ExternalNumber, LastModifiedBy, PayType, OvertimePayRate, NormalHours,
        Identifier, HoursBeforeOvertime_Monday, HoursBeforeOvertime_Tuesday, HoursBeforeOvertime_Wednesday,
        HoursBeforeOvertime_Thursday, HoursBeforeOvertime_Friday, HoursBeforeOvertime_Saturday,
        HoursBeforeOvertime_Sunday, FieldWorker, JobRole, Site, Gang, Photo, FacialRecognition_PersonID)
    VALUES ($2, $3, $4, $5, $6, $7, $8, $9, $10, $11, $12, $13, $14, $15, $16, $17, $18, $19, $20, $21,
        $22, $23, $24, $25, $26, $27, $28, $29, $30, $31, $32, $33, $34, $35, $36, $37)
    RETURNING ID, Number
$$;

CREATE FUNCTION rppsp_PEOPLE_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPEOPLE WHERE tblPEOPLE.ID = $1
$$;

CREATE FUNCTION rppsp_PEOPLE_Detail_Select(ID uuid, PeopleEncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "ExternalNumber" text, "Salut" text, "FirstName" text,
               "MiddleName" text, "Surname" text, "Gender" text, "DateOfBirth" timestamp,
               "AddressLine1" text, "AddressLine2" text, "AddressLine3" text, "Town" text,
               "County" text, "PostCode" text, "HourlyPayrate" numeric, "Salary" numeric,
               "Enabled" boolean, "CreatedDate" timestamp, "LastModifiedBy" uuid,
               "LastModified" timestamp, "PayType" text, "OvertimePayRate" numeric,
               "NormalHours" numeric, "ClockedIn" boolean, "HoursBeforeOvertime_Monday" integer,
               "HoursBeforeOvertime_Tuesday" integer, "HoursBeforeOvertime_Wednesday" integer,
               "HoursBeforeOvertime_Thursday" integer, "HoursBeforeOvertime_Friday" integer,
               "HoursBeforeOvertime_Saturday" integer, "HoursBeforeOvertime_Sunday" integer,
               "HoursBeforeOvertime_Weekly" integer, "FieldWorker" boolean, "JobRole" uuid,
               "Site" uuid, "Identifier" text, "Gang" uuid, "Photo" bytea,
               "FacialRecognition_PersonID" text)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, p.ExternalNumber, p.Salut, p.FirstName, p.MiddleName, p.Surname, p.Gender,
           p.DateOfBirth, p.AddressLine1, p.AddressLine2, p.AddressLine3, p.Town, p.County, p.PostCode,
           p.HourlyPayRate, p.Salary, p.Enabled, p.CreatedDate, p.LastModifiedBy, p.LastModified,
           p.PayType, p.OvertimePayRate, p.NormalHours, p.ClockedIn, p.HoursBeforeOvertime_Monday,
           p.HoursBeforeOvertime_Tuesday, p.HoursBeforeOvertime_Wednesday, p.HoursBeforeOvertime_Thursday,
           p.HoursBeforeOvertime_Friday, p.HoursBeforeOvertime_Saturday, p.HoursBeforeOvertime_Sunday,
           p.HoursBeforeOvertime_Weekly, p.FieldWorker, p.JobRole, p.Site, p.Identifier, p.Gang, p.Photo,
           p.FacialRecognition_PersonID
    FROM tblPEOPLE p WHERE p.ID = $1
$$;

CREATE FUNCTION rppsp_PEOPLE_Detail_Update(ID uuid, PeopleEncryptionKey text, Salut text, FirstName text,
    MiddleName text, Surname text, Gender text, DateofBirth timestamp, Enabled boolean,
    AddressLine1 text, AddressLine2 text, AddressLine3 text, Town text, County text, PostCode text,
    HourlyPay numeric, Salary numeric, ClockedIn boolean, HoursBeforeOvertime_Weekly integer,
    ExternalPayCode text, LastModifiedBy uuid, PayType text, OvertimePayRate numeric,
    NormalHours numeric, Identifier text, HoursBeforeOvertime_Monday integer,
    HoursBeforeOvertime_Tuesday integer, HoursBeforeOvertime_Wednesday integer,
    HoursBeforeOvertime_Thursday integer, HoursBeforeOvertime_Friday integer,
    HoursBeforeOvertime_Saturday integer, HoursBeforeOvertime_Sunday integer, FieldWorker boolean,
    JobRole uuid, Site uuid, Gang uuid, Photo bytea, FacialRecognition_PersonID text)
RETURNS void LANGUAGE sql AS $$
    UPDATE tblPEOPLE SET Salut = $3, FirstName = $4, MiddleName = $5, Surname = $6, Gender = $7,
        DateOfBirth = $8, Enabled = $9, AddressLine1 = $10, AddressLine2 = $11, AddressLine3 = $12,
        Town = $13, County = $14, PostCode = $15, HourlyPayRate = $16, Salary = $17, ClockedIn = $18,
        HoursBeforeOvertime_Weekly = $19, ExternalNumber = $20, LastModifiedBy = $21, PayType = $22,
        OvertimePayRate = $23, NormalHours = $24, Identifier = $25, HoursBeforeOvertime_Monday = $26,
        HoursBeforeOvertime_Tuesday = $27, HoursBeforeOvertime_Wednesday = $28,
        HoursBeforeOvertime_Thursday = $29, HoursBeforeOvertime_Friday = $30,
        HoursBeforeOvertime_Saturday = $31, HoursBeforeOvertime_Sunday = $32, FieldWorker = $33,
        JobRole = $34, Site = $35, Gang = $36, Photo = $37, FacialRecognition_PersonID = $38,
        LastModified = now()
    WHERE tblPEOPLE.ID = $1
$$;

-- True when the person has a clocking (at the site, when one is given) that had begun by
-- CheckTime_In and had not ended by CheckTime_Out; either time left out means now.
CREATE FUNCTION rppsp_Person_On_Site(Person uuid, Site uuid DEFAULT NULL, CheckTime_In timestamp DEFAULT NULL,
    CheckTime_Out timestamp DEFAULT NULL)
RETURNS boolean LANGUAGE sql AS $$
    SELECT EXISTS (
        SELECT 1 FROM tblPERSON_TIME_OF_ATTENDANCE_SITE c
        WHERE c.Person = $1 AND ($2 IS NULL OR c.Site = $2)
          AND c.Clocked_In <= coalesce($3, now())
          AND (c.Clocked_Out IS NULL OR c.Clocked_Out >= coalesce($4, now())))
$$;

-- The person whose face-service key this is.
CREATE FUNCTION rppsp_PEOPLE_Face_GetPerson_Select(FaceID text)
RETURNS TABLE ("ID" uuid) LANGUAGE sql AS $$
    SELECT ID FROM tblPEOPLE WHERE tblPEOPLE.FacialRecognition_PersonID = $1
$$;

-- The people reports (074_Reporting). Live (OnSite) means clocked in now and not out; otherwise
-- the clockings in between two times. A site left out (NULL) takes all. The key is taken, not used.
CREATE FUNCTION rppsp_REPORTING_People_On_Site(DateFrom timestamp, DateTo timestamp, OnSite boolean DEFAULT false,
    PeopleEncryptionKey text DEFAULT NULL, Site uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "First Name" text, "Surname" text, "Site" text, "Clocked In" timestamp,
               "Clocked Out" timestamp, "Lunch Minutes" integer, "Minutes On Site" integer, "SiteID" uuid)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, p.FirstName, p.Surname, s.Name, a.Clocked_In, a.Clocked_Out, a.Lunch_Minutes,
           (extract(epoch FROM coalesce(a.Clocked_Out, localtimestamp) - a.Clocked_In) / 60)::integer, a.Site
    FROM tblPERSON_TIME_OF_ATTENDANCE_SITE a
    JOIN tblPEOPLE p ON p.ID = a.Person
    JOIN tblSITE s ON s.ID = a.Site
    WHERE (CASE WHEN $3 THEN a.Clocked_Out IS NULL ELSE a.Clocked_In BETWEEN $1 AND $2 END) AND ($5 IS NULL OR a.Site = $5)
    ORDER BY p.Surname, p.FirstName, a.Clocked_In
$$;

-- The enabled people with no such clocking.
CREATE FUNCTION rppsp_REPORTING_People_Not_On_Site(DateFrom timestamp, DateTo timestamp, OnSite boolean DEFAULT false,
    PeopleEncryptionKey text DEFAULT NULL, Site uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "First Name" text, "Surname" text)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, p.FirstName, p.Surname FROM tblPEOPLE p
    WHERE p.Enabled AND NOT EXISTS (SELECT 1 FROM rppsp_REPORTING_People_On_Site($1, $2, $3, $4, $5) o WHERE o."ID" = p.ID)
    ORDER BY p.Surname, p.FirstName
$$;

-- A person a day on site: minutes on site, on production lines and on indirect tasks, and lunch.
CREATE FUNCTION rppsp_REPORTING_INDIRECT_EXCEPTION(DateFrom timestamp, DateTo timestamp, OnSite boolean DEFAULT false,
    PeopleEncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "First Name" text, "Surname" text, "Date" date, "Minutes On Site" integer,
               "Minutes On Line" integer, "Minutes On Indirect" integer, "Lunch Minutes" integer)
LANGUAGE sql AS $$
    SELECT d."ID", d."Number", d."First Name", d."Surname", d.Day, d.OnSite,
           (SELECT sum(extract(epoch FROM coalesce(l.EndDate, localtimestamp) - l.StartDate) / 60)::integer
            FROM tblPRODUCTION_LINE_PERSON_ALLOCATIONS l WHERE l.Person = d."ID" AND l.StartDate::date = d.Day),
           (SELECT sum(t.TotalMinutes)::integer FROM tblPERSON_TIME_OF_ATTENDANCE_INDIRECT_TASKS t
            WHERE t.Person = d."ID" AND t.ClockedIn::date = d.Day),
           d.Lunch
    FROM (SELECT o."ID", o."Number", o."First Name", o."Surname", o."Clocked In"::date AS Day,
                 sum(o."Minutes On Site")::integer AS OnSite, sum(o."Lunch Minutes")::integer AS Lunch
          FROM rppsp_REPORTING_People_On_Site($1, $2, $3, $4, NULL) o
          GROUP BY o."ID", o."Number", o."First Name", o."Surname", o."Clocked In"::date) d
    ORDER BY d."Surname", d."First Name", d.Day
$$;
