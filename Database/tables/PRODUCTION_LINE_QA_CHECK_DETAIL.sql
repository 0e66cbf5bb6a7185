-- The answer to one point (check item detail) of a production line QA check: passed or not, with
-- a comment; one answer per point and check.
CREATE TABLE tblPRODUCTION_LINE_QA_CHECK_DETAIL (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Header uuid NOT NULL REFERENCES tblPRODUCTION_LINE_QA_CHECK_HEADER (ID),
    CheckDetail uuid NOT NULL REFERENCES tblQA_CHECK_ITEMS_DETAIL (ID),
    Passed boolean NOT NULL DEFAULT false,
    Comments text NOT NULL DEFAULT '',
    LoggedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (Header, CheckDetail)
);
