-- Farms of a supplier; a supplier with farms can't be deleted.
CREATE TABLE tblFARM (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Farm text NOT NULL UNIQUE,
    Name text NOT NULL,
    Enabled boolean NOT NULL DEFAULT true,
    Supplier uuid REFERENCES tblSUPPLIER (ID)
);
