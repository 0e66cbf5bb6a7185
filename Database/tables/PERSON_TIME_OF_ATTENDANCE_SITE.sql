-- Clockings on site (Time_of_Attendance_Clocking): a person is on site from Clocked_In until
-- Clocked_Out; an open clocking has no Clocked_Out.
CREATE TABLE tblPERSON_TIME_OF_ATTENDANCE_SITE (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Person uuid NOT NULL REFERENCES tblPEOPLE (ID),
    Site uuid NOT NULL REFERENCES tblSITE (ID),
    Clocked_In timestamp NOT NULL DEFAULT now(),
    Clocked_Out timestamp,
    Lunch_Minutes integer NOT NULL DEFAULT 0,
    Last_Updated_By uuid NOT NULL,
    Last_Updated timestamp NOT NULL DEFAULT now()
);
