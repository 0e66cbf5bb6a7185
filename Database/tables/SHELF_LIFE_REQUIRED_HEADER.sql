-- The header fields of a shelf life check and whether each must be filled before the check is
-- saved (014_ShelfLife, Shelf_Life_Required_Headers). The rows name the fields as the check screen
-- shows them; the screen only switches Mandatory on and off.
CREATE TABLE tblSHELF_LIFE_REQUIRED_HEADER (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Header text NOT NULL UNIQUE,
    Mandatory boolean NOT NULL DEFAULT false,
    LastModifiedBy uuid,
    LastModified timestamp NOT NULL DEFAULT now()
);
