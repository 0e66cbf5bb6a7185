-- A customer's delivery depots (035_CustomerMaintenance); the depot code is unique per customer.
CREATE TABLE tblCUSTOMER_DEPOT (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    CustomerID uuid NOT NULL REFERENCES tblCUSTOMER (ID),
    DepotCode text NOT NULL,
    Name text NOT NULL,
    AddressLine1 text NOT NULL DEFAULT '',
    AddressLine2 text NOT NULL DEFAULT '',
    City text NOT NULL DEFAULT '',
    County text NOT NULL DEFAULT '',
    Country text NOT NULL DEFAULT '',
    PostCode text NOT NULL DEFAULT '',
    Telephone text NOT NULL DEFAULT '',
    Email text NOT NULL DEFAULT '',
    EDILocationCode text NOT NULL DEFAULT '',
    Enabled boolean NOT NULL DEFAULT true,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (CustomerID, DepotCode)
);
