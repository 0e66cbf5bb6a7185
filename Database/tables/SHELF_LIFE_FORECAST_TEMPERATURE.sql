-- The day a product group is forecast to fail its shelf life when stored at a temperature band
-- (014_ShelfLife, Shelf_Life.ForecastFailDay).
CREATE TABLE tblSHELF_LIFE_FORECAST_TEMPERATURE (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    ProductGroup uuid NOT NULL REFERENCES tblPRODUCT_GROUP (ID),
    TemperatureFrom numeric(18, 4) NOT NULL,
    TemperatureTo numeric(18, 4) NOT NULL,
    ForecastDay integer NOT NULL
);
