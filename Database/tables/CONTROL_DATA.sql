-- Fixed lists the screens choose from, by application (e.g. PRODUCT_LABEL_TYPE): the stored
-- value and the text shown for it.
CREATE TABLE tblCONTROL_DATA (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Application text NOT NULL,
    Value text NOT NULL,
    Display text NOT NULL,
    Enabled boolean NOT NULL DEFAULT true,
    UNIQUE (Application, Value)
);
