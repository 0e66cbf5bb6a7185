-- QA attributes of a product (060_QAAttributeMaintenance), in their plainest form: the checks
-- made on it, with their data type and RAG limits; DespatchableCheckType marks the checks of
-- finished (despatchable) stock, the others are raw-material checks.
CREATE TABLE tblQA_ATTRIBUTES (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Product uuid NOT NULL REFERENCES tblPRODUCT (ID) ON DELETE CASCADE,
    Name text NOT NULL,
    DataType text NOT NULL,
    DecimalPlaces integer NOT NULL DEFAULT 0,
    Enabled boolean NOT NULL DEFAULT true,
    Status_GreenMinValue numeric(18, 4) NOT NULL DEFAULT 0,
    Status_GreenMaxValue numeric(18, 4) NOT NULL DEFAULT 0,
    Status_AmberMinValue numeric(18, 4) NOT NULL DEFAULT 0,
    Status_AmberMaxValue numeric(18, 4) NOT NULL DEFAULT 0,
    Mandatory boolean NOT NULL DEFAULT false,
    AffectsRAGResult boolean NOT NULL DEFAULT false,
    MinNumber integer NOT NULL DEFAULT 0,
    MaxNumber integer NOT NULL DEFAULT 0,
    BooleanFailsOn text NOT NULL DEFAULT '',
    DespatchableCheckType boolean NOT NULL DEFAULT false,
    SortOrder integer NOT NULL DEFAULT 0,
    LevelOfCheck text NOT NULL DEFAULT '',
    BooleanFailsToRed boolean NOT NULL DEFAULT false,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (Product, Name, DespatchableCheckType)
);
