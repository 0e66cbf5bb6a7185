-- QA check templates (053_QAChecks), in their plainest form: a named template of a type of
-- check (e.g. "Packaging Check"). A template's name is unique ("This record already exists").
CREATE TABLE tblQA_TYPES_OF_CHECK (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Name text NOT NULL UNIQUE,
    Enabled boolean NOT NULL DEFAULT true
);

CREATE TABLE tblQA_CHECK_TEMPLATE_HEADER (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Name text NOT NULL UNIQUE,
    CheckType uuid NOT NULL REFERENCES tblQA_TYPES_OF_CHECK (ID),
    Enabled boolean NOT NULL DEFAULT true,
    ReportFooter text,
    LastModifiedBy uuid,
    LastModified timestamp NOT NULL DEFAULT now()
);
