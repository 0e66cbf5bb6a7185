-- Fields of a supplier, in which plots are grown, on one of the supplier's farms. A field code is
-- held once per supplier ("already exists"); a field with plots can't be deleted ("in use").
CREATE TABLE tblFIELD (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Field text NOT NULL,
    Name text NOT NULL,
    Enabled boolean NOT NULL DEFAULT true,
    Supplier uuid REFERENCES tblSUPPLIER (ID),
    Location text NOT NULL DEFAULT '',
    FarmID uuid REFERENCES tblFARM (ID),
    Acreage numeric(18, 2) NOT NULL DEFAULT 0,
    ExternalCode text NOT NULL DEFAULT '',
    LastModifiedBy uuid,
    LastModifiedOn timestamp NOT NULL DEFAULT now(),
    CreatedOn timestamp NOT NULL DEFAULT now(),
    UNIQUE (Supplier, Field)
);
