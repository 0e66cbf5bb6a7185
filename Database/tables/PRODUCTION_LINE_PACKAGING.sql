-- Packaging batches put on a production line (058_PackagingStock allocates them, 072 clears a line
-- after a batch process): a batch is on a line at most once.
CREATE TABLE tblPRODUCTION_LINE_PACKAGING (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Line uuid NOT NULL REFERENCES tblPRODUCTION_LINE (ID),
    PackagingBatch uuid NOT NULL REFERENCES tblPACKAGING_STOCK (ID),
    Added timestamp NOT NULL DEFAULT now(),
    UNIQUE (Line, PackagingBatch)
);
