-- Stand-in for the field-labour service's database (the jobs, time entries and labour costs that
-- its field app collects), which the setting FieldLabourConnection names and 005's Field_Labour_*
-- and FieldLabour_* classes call through their consp_ procedures. stubs/SqlServer/start makes it
-- as the database "<database>_fieldlabour" beside the program's own. Every row belongs to a
-- partner (the business, as the setting FieldLabourPartner names it). Only what the field-labour
-- review (frmFieldLabour_Labour) and cost export (frmFieldLabour_Export) read and write.
CREATE TABLE Crops (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Partner uuid NOT NULL,
    Name text NOT NULL
);

CREATE TABLE Tasks (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Partner uuid NOT NULL,
    Name text NOT NULL
);

CREATE TABLE Rigs (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Partner uuid NOT NULL,
    Name text NOT NULL
);

-- A worker; Gang is the labour supplier (the program's supplier ID) the worker comes through,
-- NULL for the business's own payroll.
CREATE TABLE People (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Partner uuid NOT NULL,
    ExternalNumber text,
    FirstName text NOT NULL DEFAULT '',
    Surname text NOT NULL DEFAULT '',
    Enabled boolean NOT NULL DEFAULT true,
    Gang uuid
);

-- A job: one crop and task (on a rig or not) on a day, started and stopped.
CREATE TABLE Jobs (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Partner uuid NOT NULL,
    Crop uuid NOT NULL REFERENCES Crops (ID),
    Task uuid NOT NULL REFERENCES Tasks (ID),
    Rig uuid REFERENCES Rigs (ID),
    Job_Date date NOT NULL,
    Time_Started timestamp,
    Time_Stopped timestamp,
    Comments text,
    LastModifiedBy uuid NOT NULL
);

-- One worker's time on a job.
CREATE TABLE Job_Details (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Job uuid NOT NULL REFERENCES Jobs (ID),
    Partner uuid NOT NULL,
    Person uuid NOT NULL REFERENCES People (ID),
    TimeOn timestamp NOT NULL,
    TimeOff timestamp NOT NULL,
    BreakTime_Minutes integer NOT NULL DEFAULT 0,
    Processed boolean NOT NULL DEFAULT false,
    Exported boolean NOT NULL DEFAULT false
);

-- The processed labour cost: one row per worker, crop, task and day.
CREATE TABLE Job_Costs (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Partner uuid NOT NULL,
    Person uuid NOT NULL REFERENCES People (ID),
    Person_External_Code text,
    Person_FullName text,
    Job_Date date NOT NULL,
    TimeOn timestamp,
    TimeOff timestamp,
    BreakTime_Minutes integer NOT NULL DEFAULT 0,
    Task uuid NOT NULL,
    Task_Name text,
    Crop uuid NOT NULL,
    Crop_Name text,
    Minutes_Normal_Time integer NOT NULL DEFAULT 0,
    Minutes_Overtime integer NOT NULL DEFAULT 0,
    Minutes_Total integer NOT NULL DEFAULT 0,
    Pay_Rate_Normal numeric NOT NULL DEFAULT 0,
    Pay_Rate_Overtime numeric NOT NULL DEFAULT 0,
    Pay_Amount_Normal numeric NOT NULL DEFAULT 0,
    Pay_Amount_Overtime numeric NOT NULL DEFAULT 0,
    Pay_Amount_Total numeric NOT NULL DEFAULT 0,
    Exported boolean NOT NULL DEFAULT false,
    Normal_Minutes_Before_Overtime integer NOT NULL DEFAULT 0,
    UNIQUE (Partner, Task, Crop, Person, Job_Date)
);
