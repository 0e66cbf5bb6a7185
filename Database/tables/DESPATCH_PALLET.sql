-- Pallets loaded on a despatch line (051_Despatch), in their plainest form: who put the pallet on
-- the load, when, and its position on the trailer.
CREATE TABLE tblDESPATCH_PALLET (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    LineID uuid NOT NULL REFERENCES tblDESPATCH_DETAIL (ID) ON DELETE CASCADE,
    Pallet uuid NOT NULL REFERENCES tblPALLET (ID),
    Position integer NOT NULL DEFAULT 0,
    AllocatedBy uuid NOT NULL,
    AllocatedTime timestamp NOT NULL DEFAULT now()
);
