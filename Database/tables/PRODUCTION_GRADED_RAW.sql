-- The raw pallets put into a grading run: the quantity each brought in and how much of it is graded.
CREATE TABLE tblPRODUCTION_GRADED_RAW (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Header uuid NOT NULL REFERENCES tblPRODUCTION_GRADED_HEADER (ID),
    Pallet uuid NOT NULL REFERENCES tblPALLET (ID),
    Starting_Quantity numeric(18, 4) NOT NULL DEFAULT 0,
    Graded_Quantity numeric(18, 4) NOT NULL DEFAULT 0,
    Started_By uuid NOT NULL,
    Started_Date timestamp NOT NULL DEFAULT now(),
    Last_Modified_By uuid NOT NULL,
    Last_Modified timestamp NOT NULL DEFAULT now()
);
