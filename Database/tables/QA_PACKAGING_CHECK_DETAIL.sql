-- The answers of a packaging QA check (053_QAChecks): one per template row answered, with its
-- value (the two counts of a calculated percentage apart), comments, picture and whether it
-- passed (green).
CREATE TABLE tblQA_PACKAGING_CHECK_DETAIL (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Header uuid NOT NULL REFERENCES tblQA_PACKAGING_CHECK_HEADER (ID),
    Template uuid NOT NULL REFERENCES tblQA_CHECK_TEMPLATE_DETAIL (ID),
    DataType text NOT NULL DEFAULT '',
    Value text,
    Comment text,
    PassedCheck boolean NOT NULL DEFAULT false,
    ComponentValue1 text,
    ComponentValue2 text,
    BinaryData bytea,
    UNIQUE (Header, Template)
);
