-- Raw material pallets set aside for a production line (Production_Raw_Material_Preallocation),
-- in their plainest form: for one of its orders, or for whatever the line makes (no order).
CREATE TABLE tblPRODUCTION_RAW_MATERIAL_PREALLOCATION (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    ProductionLine uuid NOT NULL REFERENCES tblPRODUCTION_LINE (ID),
    "Order" uuid REFERENCES tblPRODUCTION_ORDER (ID),
    Pallet uuid NOT NULL REFERENCES tblPALLET (ID),
    AddedBy uuid NOT NULL,
    AddedDate timestamp NOT NULL DEFAULT now()
);
