-- Pallets put aside on a pre-despatch line (051_Despatch), in their plainest form: a pallet is
-- on one pre-despatch at most.
CREATE TABLE tblPREDESPATCH_PALLET (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    LineID uuid NOT NULL REFERENCES tblPREDESPATCH_LINE (ID) ON DELETE CASCADE,
    Pallet uuid NOT NULL UNIQUE REFERENCES tblPALLET (ID),
    Quantity numeric(18, 4) NOT NULL DEFAULT 0
);
