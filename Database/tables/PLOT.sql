-- Plots: a growing area of a field for one product group and at most one variety, with its acreage
-- and season dates. The same code, product group and season in one field is held once ("already
-- exists"); a field, product group or variety in use by a plot can't be deleted.
CREATE TABLE tblPLOT (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Code text NOT NULL,
    Name text NOT NULL,
    Enabled boolean NOT NULL DEFAULT true,
    FieldID uuid REFERENCES tblFIELD (ID),
    ProductGroup uuid REFERENCES tblPRODUCT_GROUP (ID),
    Variety uuid REFERENCES tblVARIETY (ID),
    Supplier uuid REFERENCES tblSUPPLIER (ID),
    Acreage numeric(18, 2) NOT NULL DEFAULT 0,
    StartDate date,
    EndDate date,
    LastModifiedBy uuid,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (FieldID, Code, ProductGroup, StartDate, EndDate)
);
