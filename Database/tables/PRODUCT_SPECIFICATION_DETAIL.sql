-- The lines of a product specification (031_ProductSpecification): a named value, or a range
-- from MinValue to MaxValue when RangedType. A name is used once within a specification
-- ("This Product Specification Detail already exists").
CREATE TABLE tblPRODUCT_SPECIFICATION_DETAIL (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Header uuid NOT NULL REFERENCES tblPRODUCT_SPECIFICATION_HEADER (ID),
    Name text NOT NULL,
    RangedType boolean NOT NULL DEFAULT false,
    MinValue text NOT NULL DEFAULT '',
    MaxValue text NOT NULL DEFAULT '',
    SortOrder integer NOT NULL DEFAULT 400,
    UNIQUE (Header, Name)
);
