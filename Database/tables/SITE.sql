-- Operating sites (022_SiteMaintenance); the code is unique, so a repeated one is "already exists".
CREATE TABLE tblSITE (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Code text NOT NULL UNIQUE,
    Name text NOT NULL,
    MassStockLastComplete timestamp,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now()
);
