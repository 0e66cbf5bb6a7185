CREATE TABLE tblPRODUCT_GROUP (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    GroupCode text NOT NULL UNIQUE,
    Name text NOT NULL,
    Enabled boolean NOT NULL DEFAULT true
);
