-- RFID tags (badges), in their plainest form: a tag's value and the person it is given to, each
-- at most once. 063_RFIDTagMaintenance owns them.
CREATE TABLE tblRFID_TAG (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Value text NOT NULL UNIQUE,
    Person uuid UNIQUE REFERENCES tblPEOPLE (ID),
    Enabled boolean NOT NULL DEFAULT true,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now()
);
