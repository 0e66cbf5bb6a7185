-- Cold stores (041_ColdStoreMaintenance), in their plainest form for the lists that offer them
-- (059's default cold store of a product).
CREATE TABLE tblCOLDSTORE_HEADER (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Code text NOT NULL UNIQUE,
    Name text NOT NULL,
    Enabled boolean NOT NULL DEFAULT true,
    Site uuid REFERENCES tblSITE (ID)
);
