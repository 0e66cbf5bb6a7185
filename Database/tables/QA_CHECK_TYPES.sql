-- QA check types (073_QACheckItemsMaintenance): production-line checks, or facility checks with
-- up to six value-column captions, header and footer text and an optional map image.
CREATE TABLE tblQA_CHECK_TYPES (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Name text NOT NULL UNIQUE,
    Enabled boolean NOT NULL DEFAULT true,
    FacilityCheck boolean NOT NULL DEFAULT false,
    ValueColumnHeaderText text NOT NULL DEFAULT '',
    Value2ColumnHeaderText text,
    Value3ColumnHeaderText text,
    Value4ColumnHeaderText text,
    Value5ColumnHeaderText text,
    Value6ColumnHeaderText text,
    Footer text,
    Header text,
    MapCheck boolean NOT NULL DEFAULT false,
    MapCheckFile bytea,
    LastModified timestamp NOT NULL DEFAULT now()
);

-- The check items of a type; SystemEntry marks the map (image) check item the program adds.
CREATE TABLE tblQA_CHECK_ITEMS (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    QACheckType uuid NOT NULL REFERENCES tblQA_CHECK_TYPES (ID),
    Name text NOT NULL,
    Enabled boolean NOT NULL DEFAULT true,
    SystemEntry boolean NOT NULL DEFAULT false,
    SortOrder integer NOT NULL DEFAULT 0,
    LastModifiedBy uuid,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (QACheckType, Name)
);

-- The answerable points of a check item.
CREATE TABLE tblQA_CHECK_ITEMS_DETAIL (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    ItemHeader uuid NOT NULL REFERENCES tblQA_CHECK_ITEMS (ID),
    Name text NOT NULL,
    Enabled boolean NOT NULL DEFAULT true,
    MandatoryComment boolean NOT NULL DEFAULT false,
    SortOrder integer NOT NULL DEFAULT 0,
    ManagementComment text NOT NULL DEFAULT '',
    UseTimedChecks boolean NOT NULL DEFAULT false,
    HoursBetweenCheck integer NOT NULL DEFAULT 0,
    LastModifiedBy uuid,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (ItemHeader, Name)
);
