-- A supplier's accreditations (certificates with a logo and the certificate file); they go with
-- their supplier.
CREATE TABLE tblACCREDITATION (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Supplier uuid NOT NULL REFERENCES tblSUPPLIER (ID) ON DELETE CASCADE,
    Name text NOT NULL DEFAULT '',
    StartDate date NOT NULL,
    EndDate date NOT NULL,
    Active boolean NOT NULL DEFAULT true,
    Logo bytea,
    Certificate bytea,
    CertificateFileName text,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now()
);
