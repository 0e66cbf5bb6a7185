-- Field-labour tasks (008_ExportAccounts): the jobs gangs are booked to, and whether a task is done
-- on a rig. A name is used once.
CREATE TABLE tblFIELDLABOUR_TASK (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Name text NOT NULL UNIQUE,
    ExternalCode text,
    Enabled boolean NOT NULL DEFAULT true,
    UsesRig boolean NOT NULL DEFAULT false,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now()
);
