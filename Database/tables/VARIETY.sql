CREATE TABLE tblVARIETY (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Code text NOT NULL UNIQUE,
    Name text NOT NULL,
    Enabled boolean NOT NULL DEFAULT true,
    ProductGroup uuid NOT NULL REFERENCES tblPRODUCT_GROUP (ID),
    ExternalCode text NOT NULL DEFAULT '',
    LastModifiedBy uuid,
    LastModified timestamp NOT NULL DEFAULT now()
);
