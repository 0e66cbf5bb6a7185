-- A production line's QA start-up or shut-down check (015_QAProductionLineChecks): one per start
-- or stop that is checked, of the line's check type (its QAStartUpCheck or QAFinishCheck), with
-- its status (QA_Production_Line: PASS, FAIL, NOTSTARTED) and when it was finished.
CREATE TABLE tblPRODUCTION_LINE_QA_CHECK_HEADER (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    ProductionLine uuid NOT NULL REFERENCES tblPRODUCTION_LINE (ID),
    CheckType uuid NOT NULL REFERENCES tblQA_CHECK_TYPES (ID),
    Status uuid,
    DateStarted timestamp NOT NULL DEFAULT now(),
    DateFinished timestamp,
    LoggedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now()
);
