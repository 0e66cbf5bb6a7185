-- The answers of a QA product check (067_QAProductChecks), in their plainest form: one per
-- attribute checked, with its value (or the two counts of a calculated percentage, or an image),
-- its Red/Amber/Green status and the checker's comment.
CREATE TABLE tblQA_PRODUCT_CHECK_DETAIL (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Header uuid NOT NULL REFERENCES tblQA_PRODUCT_CHECK_HEADER (ID),
    Attribute uuid NOT NULL REFERENCES tblQA_ATTRIBUTES (ID),
    Value text NOT NULL DEFAULT '',
    Status uuid NOT NULL REFERENCES tblSTATUS (ID),
    Comments text NOT NULL DEFAULT '',
    BinaryData bytea,
    ComponentValue1 text NOT NULL DEFAULT '',
    ComponentValue2 text NOT NULL DEFAULT '',
    AddedBy uuid NOT NULL,
    AddedDate timestamp NOT NULL DEFAULT now(),
    UNIQUE (Header, Attribute)
);
