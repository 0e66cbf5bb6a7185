-- The rows (questions) of a QA check template (053_QAChecks): what is asked (Boolean, Numeric,
-- String (Single Line), String (Multi Line), Image, Calculated Percentage), its range and its
-- green and amber limits, whether a tick box fails on True or False, and whether the row counts
-- towards the check's Red/Amber/Green result. A name is unique within its template ("This
-- template detail already exists"); a row answered on a check cannot be deleted.
CREATE TABLE tblQA_CHECK_TEMPLATE_DETAIL (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Header uuid NOT NULL REFERENCES tblQA_CHECK_TEMPLATE_HEADER (ID),
    Name text NOT NULL,
    DataType text NOT NULL,
    DecimalPlaces integer NOT NULL DEFAULT 0,
    Enabled boolean NOT NULL DEFAULT true,
    Status_GreenMinValue numeric(18, 4) NOT NULL DEFAULT 0,
    Status_GreenMaxValue numeric(18, 4) NOT NULL DEFAULT 0,
    Status_AmberMinValue numeric(18, 4) NOT NULL DEFAULT 0,
    Status_AmberMaxValue numeric(18, 4) NOT NULL DEFAULT 0,
    AffectsRAGResult boolean NOT NULL DEFAULT true,
    Mandatory boolean NOT NULL DEFAULT false,
    MinNumber integer NOT NULL DEFAULT 0,
    MaxNumber integer NOT NULL DEFAULT 0,
    BooleanFailsOn text NOT NULL DEFAULT '',
    SortOrder integer NOT NULL DEFAULT 0,
    LevelOfCheck text NOT NULL DEFAULT 'None',
    LastModifiedBy uuid,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (Header, Name)
);
