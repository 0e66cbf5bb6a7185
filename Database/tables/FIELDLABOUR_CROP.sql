-- Field-labour crops (008_ExportAccounts): the crops field gangs are booked against, under the code
-- the field-labour service knows them by. A name is used once.
CREATE TABLE tblFIELDLABOUR_CROP (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Name text NOT NULL UNIQUE,
    ExternalCode text,
    Enabled boolean NOT NULL DEFAULT true,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now()
);
