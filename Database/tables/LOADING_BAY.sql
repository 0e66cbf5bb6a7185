-- Loading bays (032_LoadingDisplay): a bay's number, which is unique, its name and whether it is
-- in use, and who changed it last.
CREATE TABLE tblLOADING_BAY (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    BayNo integer NOT NULL UNIQUE,
    Name text NOT NULL,
    Active boolean NOT NULL DEFAULT true,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT clock_timestamp()
);
