-- One label type of a product label check (LabelType NULL: its general questions), with an image.
CREATE TABLE tblPRODUCT_LABEL_CHECK_ANSWER_HEADER (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    CheckHeader uuid NOT NULL REFERENCES tblPRODUCT_LABEL_CHECK (ID),
    LabelType uuid REFERENCES tblCONTROL_DATA (ID),
    Image bytea
);
