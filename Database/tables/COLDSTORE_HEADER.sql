-- Cold stores (041_ColdStoreMaintenance): a unique code ("already exists"), a name, active or not,
-- organic or not, the site they stand at and the remote temperature sensor in them (none when NULL).
-- Also offered by the lists of other parts (059's default cold store of a product).
CREATE TABLE tblCOLDSTORE_HEADER (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Code text NOT NULL UNIQUE,
    Name text NOT NULL,
    Enabled boolean NOT NULL DEFAULT true,
    Site uuid REFERENCES tblSITE (ID),
    Organic boolean NOT NULL DEFAULT false,
    Sensor uuid REFERENCES tblREMOTE_SENSOR (ID),
    LastModifiedBy uuid,
    LastModified timestamp NOT NULL DEFAULT now()
);
