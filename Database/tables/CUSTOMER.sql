-- Customers (035_CustomerMaintenance), in their plainest form for the screens that list them
-- (059's preferred customer and EDI codes); the account code is unique.
CREATE TABLE tblCUSTOMER (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    AccountCode text NOT NULL UNIQUE,
    Name text NOT NULL,
    Enabled boolean NOT NULL DEFAULT true
);
