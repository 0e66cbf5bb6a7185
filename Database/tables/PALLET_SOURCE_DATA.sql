-- Where a packed pallet's produce came from, in its plainest form (DalviTra.Pallet_Source): the raw
-- pallet, its supplier and its share of the packed pallet in percent. The accounts export (008)
-- reads a despatched pallet's suppliers from it.
CREATE TABLE tblPALLET_SOURCE_DATA (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Pallet uuid NOT NULL REFERENCES tblPALLET (ID),
    RawPallet uuid REFERENCES tblPALLET (ID),
    Supplier uuid REFERENCES tblSUPPLIER (ID),
    Percentage numeric(18, 4) NOT NULL DEFAULT 100,
    ProductionBatch uuid
);
