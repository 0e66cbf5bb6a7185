-- Data received from an outside device or program (Logs_ExternalData), kept as it came, with the
-- application it came through and who was signed in.
CREATE TABLE tblLOGS_EXTERNALDATA (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Data text NOT NULL,
    DateEntered timestamp NOT NULL DEFAULT now(),
    EnteredBy uuid NOT NULL,
    Application text NOT NULL,
    AdditionalInfo text
);
