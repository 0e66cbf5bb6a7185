-- The questions a product label check asks, per label type (NULL: asked whatever the label types).
CREATE TABLE tblPRODUCT_LABEL_CHECK_QUESTION (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    LabelType uuid REFERENCES tblCONTROL_DATA (ID),
    Question text NOT NULL,
    DataType text NOT NULL,
    DecimalPlaces integer NOT NULL DEFAULT 0,
    Enabled boolean NOT NULL DEFAULT true,
    LastModified timestamp NOT NULL DEFAULT now(),
    LastModifiedBy uuid NOT NULL REFERENCES tblUSERS (ID)
);
