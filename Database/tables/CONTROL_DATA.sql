-- Fixed lists the screens choose from, by application (e.g. PRODUCT_LABEL_TYPE): the stored
-- value, the text shown for it, a number it may carry and its place in the list.
CREATE TABLE tblCONTROL_DATA (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Application text NOT NULL,
    Value text NOT NULL,
    Display text NOT NULL,
    Numeric numeric(18, 4) NOT NULL DEFAULT 0,
    SortOrder integer NOT NULL DEFAULT 0,
    Enabled boolean NOT NULL DEFAULT true,
    UNIQUE (Application, Value)
);
