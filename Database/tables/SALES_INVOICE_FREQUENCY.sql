-- How often a customer is invoiced (Daily, Weekly, Monthly): a fixed list that Database/seed.sql
-- fills; no screen enters it.
CREATE TABLE tblSALES_INVOICE_FREQUENCY (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Frequency text NOT NULL UNIQUE
);
