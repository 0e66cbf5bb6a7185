-- Footers printed on the traceability report (Traceability_Footer): a text for a range of dates;
-- the same range is held once.
CREATE TABLE tblTRACEABILITY_FOOTER (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Footer_Text text NOT NULL DEFAULT '',
    DateFrom timestamp NOT NULL,
    DateTo timestamp NOT NULL,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (DateFrom, DateTo)
);
