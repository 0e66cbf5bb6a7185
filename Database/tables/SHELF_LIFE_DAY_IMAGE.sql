-- One photo per day of a shelf life check (014_ShelfLife, Shelf_Life_Day_Image), kept as JPEG.
CREATE TABLE tblSHELF_LIFE_DAY_IMAGE (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Header uuid NOT NULL REFERENCES tblSHELF_LIFE_HEADER (ID),
    Day integer NOT NULL,
    BinaryData bytea,
    UNIQUE (Header, Day)
);
