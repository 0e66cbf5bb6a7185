-- Delivery vehicles (054_VehicleMaintenance); consignments name the vehicle that brought them.
CREATE TABLE tblVEHICLE (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Registration text NOT NULL UNIQUE,
    Description text NOT NULL DEFAULT '',
    Enabled boolean NOT NULL DEFAULT true,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now()
);
