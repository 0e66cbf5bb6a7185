CREATE TABLE tblVAT (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Code text NOT NULL UNIQUE,
    Description text NOT NULL,
    Rate numeric(18, 2) NOT NULL DEFAULT 0,
    ExternalAccountingCode text,
    Enabled boolean NOT NULL DEFAULT true
);
