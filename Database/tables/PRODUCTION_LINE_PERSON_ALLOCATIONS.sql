-- A person's time on a production line (Production_Line_Person_Allocations): open while it has
-- no EndDate.
CREATE TABLE tblPRODUCTION_LINE_PERSON_ALLOCATIONS (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Person uuid NOT NULL REFERENCES tblPEOPLE (ID),
    ProductionLine uuid NOT NULL REFERENCES tblPRODUCTION_LINE (ID),
    StartDate timestamp NOT NULL,
    EndDate timestamp,
    Lunch_Minutes integer NOT NULL DEFAULT 0,
    EnteredBy uuid NOT NULL,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now()
);
