-- The answers of a facility check (010_QAFacilityChecks): one per check item detail and check.
CREATE TABLE tblQA_FACILITY_ANSWER_DETAIL (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Header uuid NOT NULL REFERENCES tblQA_FACILITY_ANSWER_HEADER (ID),
    CheckDetail uuid NOT NULL REFERENCES tblQA_CHECK_ITEMS_DETAIL (ID),
    Passed boolean NOT NULL DEFAULT false,
    Comments text NOT NULL DEFAULT '',
    Value text NOT NULL DEFAULT '',
    Value2 text NOT NULL DEFAULT '',
    Value3 text NOT NULL DEFAULT '',
    Value4 text NOT NULL DEFAULT '',
    Value5 text NOT NULL DEFAULT '',
    Value6 text NOT NULL DEFAULT '',
    LoggedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (Header, CheckDetail)
);
