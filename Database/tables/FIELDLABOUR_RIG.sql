-- Field-labour rigs (008_ExportAccounts): the harvesting rigs gangs work on, by number and name. A
-- rig number is used once.
CREATE TABLE tblFIELDLABOUR_RIG (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    RigNumber text NOT NULL UNIQUE,
    Name text NOT NULL,
    ExternalCode text,
    Enabled boolean NOT NULL DEFAULT true,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now()
);
