-- Regions (counties) of a country; a name is held once per country.
CREATE TABLE tblREGION (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Country uuid NOT NULL REFERENCES tblCOUNTRY (ID),
    Region text NOT NULL,
    Enabled boolean NOT NULL DEFAULT true,
    UNIQUE (Country, Region)
);
