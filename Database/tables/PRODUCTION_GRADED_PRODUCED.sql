-- The pallets a grading run packed: each drew its quantity from a raw pallet of the run.
CREATE TABLE tblPRODUCTION_GRADED_PRODUCED (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Header uuid NOT NULL REFERENCES tblPRODUCTION_GRADED_HEADER (ID),
    Raw_Pallet uuid NOT NULL REFERENCES tblPALLET (ID),
    Produced_Pallet uuid NOT NULL REFERENCES tblPALLET (ID),
    Raw_Quantity numeric(18, 4) NOT NULL DEFAULT 0,
    Produced_Quantity numeric(18, 4) NOT NULL DEFAULT 0
);
