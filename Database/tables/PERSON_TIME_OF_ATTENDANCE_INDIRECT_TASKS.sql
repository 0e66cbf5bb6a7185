-- A person's time on an indirect task (Person_Time_Of_Attendance_Indirect_Tasks): open while it
-- has no ClockedOut.
CREATE TABLE tblPERSON_TIME_OF_ATTENDANCE_INDIRECT_TASKS (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Person uuid NOT NULL REFERENCES tblPEOPLE (ID),
    Task uuid NOT NULL REFERENCES tblLABOUR_INDIRECT_TASKS (ID),
    ClockedIn timestamp NOT NULL,
    ClockedOut timestamp,
    LunchMinutes integer NOT NULL DEFAULT 0,
    TotalMinutes integer NOT NULL DEFAULT 0,
    NormalMinutes integer NOT NULL DEFAULT 0,
    OvertimeMinutes integer NOT NULL DEFAULT 0,
    TotalPay numeric(18, 4) NOT NULL DEFAULT 0,
    TotalOvertimePay numeric(18, 4) NOT NULL DEFAULT 0,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now()
);
