-- Racks of a cold store (041_ColdStoreMaintenance); a rack number is unique in its cold store
-- ("already exists"), and a cold store with racks is in use. The mass stock counts name the rack a
-- count was taken at.
CREATE TABLE tblRACK (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    ColdStore uuid NOT NULL REFERENCES tblCOLDSTORE_HEADER (ID),
    RackNumber integer NOT NULL DEFAULT 0,
    RackName text NOT NULL DEFAULT '',
    SortOrder integer NOT NULL DEFAULT 0,
    LastModifiedBy uuid,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (ColdStore, RackNumber)
);
