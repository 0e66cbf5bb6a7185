-- The face images registered for a person with the face-recognition service (019, 052), each
-- under the face ID the service gave it; they go with the person.
CREATE TABLE tblPEOPLE_FACE (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Person uuid NOT NULL REFERENCES tblPEOPLE (ID) ON DELETE CASCADE,
    FaceID text NOT NULL,
    Image bytea,
    AddedBy uuid NOT NULL,
    Added timestamp NOT NULL DEFAULT now()
);
