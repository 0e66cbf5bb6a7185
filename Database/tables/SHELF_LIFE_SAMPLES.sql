-- The start and end sample weights of a shelf life check (014_ShelfLife, Shelf_Life_Samples): the
-- weight type is a Control_Data entry of Shelf_Life_Samples_Type (START / END).
CREATE TABLE tblSHELF_LIFE_SAMPLES (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    ShelfLifeHeader uuid NOT NULL REFERENCES tblSHELF_LIFE_HEADER (ID),
    WeightType uuid NOT NULL,
    SampleNumber integer NOT NULL,
    Weight numeric(18, 4) NOT NULL DEFAULT 0
);
