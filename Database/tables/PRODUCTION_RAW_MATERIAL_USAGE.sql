-- Raw material used on a production order (Production_Raw_Material_Allocation), in its plainest
-- form: a raw pallet, how much of it went in, and the pallet it was made into with the quantity
-- produced.
CREATE TABLE tblPRODUCTION_RAW_MATERIAL_USAGE (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    "Order" uuid NOT NULL REFERENCES tblPRODUCTION_ORDER (ID),
    RawPallet uuid NOT NULL REFERENCES tblPALLET (ID),
    ProducedPallet uuid REFERENCES tblPALLET (ID),
    Amount numeric(18, 4) NOT NULL DEFAULT 0,
    BOMUnits numeric(18, 4) NOT NULL DEFAULT 0,
    Wasteage numeric(18, 4) NOT NULL DEFAULT 0,
    ProducedQty numeric(18, 4) NOT NULL DEFAULT 0,
    Batch uuid,
    Checkweigher_Units numeric(18, 4) NOT NULL DEFAULT 0,
    Checkweigher_Wastage numeric(18, 4) NOT NULL DEFAULT 0,
    AddedBy uuid NOT NULL,
    AddedDate timestamp NOT NULL DEFAULT now()
);
