-- Harvests entered in the forecast (050_StandaloneForecasting, frmHarvests): the quantity of a
-- customer's product harvested on a day for a later day (HarvestedFor; NULL when for no day), and
-- how much of it forecasts have used.
CREATE TABLE tblEXTERNAL_HARVESTS (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Customer uuid NOT NULL REFERENCES tblCUSTOMER (ID),
    Product uuid NOT NULL REFERENCES tblPRODUCT (ID),
    Harvested timestamp NOT NULL,
    HarvestedFor timestamp,
    Quantity numeric(18, 4) NOT NULL DEFAULT 0,
    QuantityUsed numeric(18, 4) NOT NULL DEFAULT 0,
    UNIQUE NULLS NOT DISTINCT (Customer, Product, Harvested, HarvestedFor)
);

-- What the forecast took from a harvest (the harvest's customer, product and days) for the orders
-- of a day (OrderDateUsedOn).
CREATE TABLE tblEXTERNAL_HARVESTS_USE_LOG (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    HarvestCustomer uuid NOT NULL REFERENCES tblCUSTOMER (ID),
    HarvestProduct uuid NOT NULL REFERENCES tblPRODUCT (ID),
    HarvestDate timestamp NOT NULL,
    HarvestedFor timestamp,
    QuantityUsed numeric(18, 4) NOT NULL DEFAULT 0,
    OrderDateUsedOn timestamp
);

-- What the forecast took from a mass stock count for a customer's product on a day.
CREATE TABLE tblEXTERNAL_MASSSTOCK_USE_LOG (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    MassStock uuid NOT NULL REFERENCES tblMASS_STOCK_COUNT (ID),
    Customer uuid NOT NULL REFERENCES tblCUSTOMER (ID),
    Product uuid NOT NULL REFERENCES tblPRODUCT (ID),
    QuantityUsed numeric(18, 4) NOT NULL DEFAULT 0,
    DateUsed timestamp NOT NULL,
    LastModifiedBy uuid,
    LastModified timestamp NOT NULL DEFAULT now()
);
