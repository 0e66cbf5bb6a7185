-- Racks of a cold store (041_ColdStoreMaintenance), in their plainest form for the mass stock
-- counts that name the rack a count was taken at.
CREATE TABLE tblRACK (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    ColdStore uuid NOT NULL REFERENCES tblCOLDSTORE_HEADER (ID),
    RackNumber integer NOT NULL DEFAULT 0,
    RackName text NOT NULL DEFAULT '',
    SortOrder integer NOT NULL DEFAULT 0,
    UNIQUE (ColdStore, RackNumber)
);
