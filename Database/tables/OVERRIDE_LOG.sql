-- Supervisor overrides: who authorised what, in which program, process and event, and why.
CREATE TABLE tblOVERRIDE_LOG (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    LoggedBy uuid NOT NULL REFERENCES tblUSERS (ID),
    Program text NOT NULL,
    Process text,
    Event text,
    Reason text NOT NULL,
    LoggedDate timestamp NOT NULL DEFAULT now()
);
