-- Label room checks (069): the extra roll checks (first and last roll of each) and the hourly
-- checks (one photo and a signature) under a check.
CREATE TABLE tblLabel_Room_Check_Additional_Rolls (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    HeaderID uuid NOT NULL REFERENCES tblLabel_Room_Check_Header (ID),
    SortOrder integer NOT NULL,
    HourlyCheck boolean NOT NULL DEFAULT false,
    FirstRollNumber integer NOT NULL DEFAULT 0,
    FirstTimeRollStarted timestamp NOT NULL,
    FirstTimeOfCheck timestamp NOT NULL,
    FirstSameAsFirstRoll boolean NOT NULL DEFAULT false,
    FirstFullRoll boolean NOT NULL DEFAULT false,
    FirstImage bytea,
    FirstSignature bytea,
    FirstSignatureComplete boolean NOT NULL DEFAULT false,
    LastRollNumber integer NOT NULL DEFAULT 0,
    LastTimeRollStarted timestamp NOT NULL,
    LastTimeOfCheck timestamp NOT NULL,
    LastSameAsFirstRoll boolean NOT NULL DEFAULT false,
    LastFullRoll boolean NOT NULL DEFAULT false,
    LastImage bytea,
    LastSignature bytea,
    Complete boolean NOT NULL DEFAULT false
);
