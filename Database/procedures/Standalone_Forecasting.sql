-- The stand-alone forecast (050_StandaloneForecasting; DalviTra.External.Standalone_Forecasting):
-- its VB classes Forecasts, Harvests, Harvests_Use_Log and MassStock_Use_Log call these directly.

-- Forecasts: one line by ID, or by product, customer and day (a bin line has neither product nor
-- customer).
CREATE FUNCTION rppsp_EXTERNAL_Forecasts_Select(ID uuid DEFAULT NULL, Product uuid DEFAULT NULL,
    Customer uuid DEFAULT NULL, "date" timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Customer" uuid, "ProductGroup" uuid, "Product" uuid, "Date" timestamp,
               "PackagingStock" numeric, "ProductStock" numeric, "PromotionalOverride" boolean,
               "LastModified" timestamp, "LastModifiedBy" uuid, "OrderQuantity" numeric, "ManualEntry" boolean,
               "PackagingStockRollover" numeric, "ProductStockRollover" numeric, "HarvestCount" numeric,
               "RolloverStockUsed" numeric, "Waste" numeric, "ProductStockSource" text,
               "TodaysTotalHarvestCount" numeric, "BinProduct" boolean, "ProductUnitOfMeasure" uuid,
               "ProductUnitCount" numeric, "Yield" numeric)
LANGUAGE sql AS $$
    SELECT f.ID, f.Customer, f.ProductGroup, f.Product, f.Date, f.PackagingStock, f.ProductStock,
           f.PromotionalOverride, f.LastModified, f.LastModifiedBy, f.OrderQuantity, f.ManualEntry,
           f.PackagingStockRollover, f.ProductStockRollover, f.HarvestCount, f.RolloverStockUsed, f.Waste,
           f.ProductStockSource, f.TodaysTotalHarvestCount, f.BinProduct, f.ProductUnitOfMeasure,
           f.ProductUnitCount, f.Yield
    FROM tblEXTERNAL_FORECASTS f
    WHERE f.ID = $1
       OR ($1 IS NULL AND f.Date::date = $4::date AND f.Product IS NOT DISTINCT FROM $2 AND f.Customer IS NOT DISTINCT FROM $3)
$$;

-- A line saved: a bin line has no customer or product (left out by the caller).
CREATE FUNCTION rppsp_EXTERNAL_Forecasts_Insert(PackagingStock numeric, ProductGroup uuid, "date" timestamp,
    PackagingStockRollover numeric, ProductStock numeric, ProductStockRollover numeric, PromotionalOverride boolean,
    LastModifiedBy uuid, OrderQuantity numeric, ManualEntry boolean, HarvestCount numeric, Waste numeric,
    RolloverStockUsed numeric, ProductStockSource text, TodaysTotalHarvestCount numeric, BinProduct boolean,
    ProductUnitCount numeric, Yield numeric, Customer uuid DEFAULT NULL, Product uuid DEFAULT NULL,
    ProductUnitOfMeasure uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblEXTERNAL_FORECASTS (PackagingStock, ProductGroup, Date, PackagingStockRollover, ProductStock,
        ProductStockRollover, PromotionalOverride, LastModifiedBy, OrderQuantity, ManualEntry, HarvestCount, Waste,
        RolloverStockUsed, ProductStockSource, TodaysTotalHarvestCount, BinProduct, ProductUnitCount, Yield,
        Customer, Product, ProductUnitOfMeasure)
    VALUES ($1, $2, $3::date, $4, $5, $6, $7, $8, $9, $10, $11, $12, $13, $14, $15, $16, $17, $18, $19, $20, $21)
    RETURNING ID
$$;

CREATE FUNCTION rppsp_EXTERNAL_Forecasts_Update(ID uuid, PackagingStock numeric, ProductGroup uuid, "date" timestamp,
    PackagingStockRollover numeric, ProductStock numeric, ProductStockRollover numeric, PromotionalOverride boolean,
    LastModifiedBy uuid, OrderQuantity numeric, ManualEntry boolean, HarvestCount numeric, Waste numeric,
    RolloverStockUsed numeric, ProductStockSource text, TodaysTotalHarvestCount numeric, BinProduct boolean,
    ProductUnitCount numeric, Yield numeric, Customer uuid DEFAULT NULL, Product uuid DEFAULT NULL,
    ProductUnitOfMeasure uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblEXTERNAL_FORECASTS SET PackagingStock = $2, ProductGroup = $3, Date = $4::date,
        PackagingStockRollover = $5, ProductStock = $6, ProductStockRollover = $7, PromotionalOverride = $8,
        LastModifiedBy = $9, OrderQuantity = $10, ManualEntry = $11, HarvestCount = $12, Waste = $13,
        RolloverStockUsed = $14, ProductStockSource = $15, TodaysTotalHarvestCount = $16, BinProduct = $17,
        ProductUnitCount = $18, Yield = $19, Customer = $20, Product = $21, ProductUnitOfMeasure = $22,
        LastModified = now()
    WHERE tblEXTERNAL_FORECASTS.ID = $1 RETURNING ID
$$;

-- Stored lines, newest change first: of a customer and group when given, of one day (Date alone)
-- or of the days from Date to DateTo.
CREATE FUNCTION rppsp_EXTERNAL_Forecasts_List(Customer uuid DEFAULT NULL, ProductGroup uuid DEFAULT NULL,
    "date" timestamp DEFAULT NULL, DateTo timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Customer" uuid, "Customer Name" text, "ProductGroup" uuid, "Product Group" text,
               "Product" uuid, "Product Name" text, "Date" timestamp, "Order Quantity" numeric, "Manual Entry" boolean,
               "Promotional Override" boolean, "Packaging Stock" numeric, "Packaging Stock Rollover" numeric,
               "Product Stock" numeric, "Product Stock Rollover" numeric, "Product Stock Source" text,
               "Harvest Count" numeric, "Todays Total Harvest Count" numeric, "Waste" numeric,
               "Rollover Stock Used" numeric, "Bin Product" boolean, "Product Unit Of Measure" uuid,
               "Product Unit Count" numeric, "Yield" numeric, "Last Modified" timestamp)
LANGUAGE sql AS $$
    SELECT f.ID, f.Customer, c.Name, f.ProductGroup, g.Name, f.Product, p.Name, f.Date, f.OrderQuantity, f.ManualEntry,
           f.PromotionalOverride, f.PackagingStock, f.PackagingStockRollover, f.ProductStock, f.ProductStockRollover,
           f.ProductStockSource, f.HarvestCount, f.TodaysTotalHarvestCount, f.Waste, f.RolloverStockUsed, f.BinProduct,
           f.ProductUnitOfMeasure, f.ProductUnitCount, f.Yield, f.LastModified
    FROM tblEXTERNAL_FORECASTS f
    JOIN tblPRODUCT_GROUP g ON g.ID = f.ProductGroup
    LEFT JOIN tblCUSTOMER c ON c.ID = f.Customer
    LEFT JOIN tblPRODUCT p ON p.ID = f.Product
    WHERE ($1 IS NULL OR f.Customer = $1) AND ($2 IS NULL OR f.ProductGroup = $2)
      AND ($3 IS NULL OR ($4 IS NULL AND f.Date::date = $3::date) OR ($4 IS NOT NULL AND f.Date::date BETWEEN $3::date AND $4::date))
    ORDER BY f.LastModified DESC
$$;

-- The grid's lines: every enabled customer's enabled produce products (its list in
-- tblCUSTOMER_PRODUCT), with the customer's rolling days and the product's unit of measure and count.
CREATE FUNCTION rppsp_EXTERNAL_Forecasts_Products_List(Customer uuid DEFAULT NULL, ProductGroup uuid DEFAULT NULL)
RETURNS TABLE ("Customer" uuid, "Customer Name" text, "Rolling Days" integer, "ProductGroup" uuid,
               "Product Group" text, "Product" uuid, "Product Name" text, "Bin Product" boolean,
               "Product Unit Of Measure" uuid, "Product Unit Count" numeric)
LANGUAGE sql AS $$
    SELECT c.ID, c.Name, c.RollingDays, g.ID, g.Name, p.ID, p.Name, p.BinProduct, p.UnitOfMeasure, p.Units
    FROM tblCUSTOMER_PRODUCT cp
    JOIN tblCUSTOMER c ON c.ID = cp.Customer
    JOIN tblPRODUCT p ON p.ID = cp.Product
    JOIN tblPRODUCT_GROUP g ON g.ID = p.ProductGroup
    WHERE c.Enabled AND p.Enabled AND p.Produce AND ($1 IS NULL OR c.ID = $1) AND ($2 IS NULL OR g.ID = $2)
    ORDER BY c.Name, g.Name, p.Name
$$;

-- Harvests: one by ID, or by product, customer and harvest day.
CREATE FUNCTION rppsp_EXTERNAL_Harvests_Select(ID uuid DEFAULT NULL, Product uuid DEFAULT NULL,
    Customer uuid DEFAULT NULL, Harvested timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Customer" uuid, "Product" uuid, "Harvested" timestamp, "HarvestedFor" timestamp,
               "Quantity" numeric, "QuantityUsed" numeric)
LANGUAGE sql AS $$
    SELECT h.ID, h.Customer, h.Product, h.Harvested, h.HarvestedFor, h.Quantity, h.QuantityUsed
    FROM tblEXTERNAL_HARVESTS h
    WHERE ($1 IS NULL OR h.ID = $1) AND ($2 IS NULL OR h.Product = $2) AND ($3 IS NULL OR h.Customer = $3)
      AND ($4 IS NULL OR h.Harvested::date = $4::date)
      AND NOT ($1 IS NULL AND $2 IS NULL AND $3 IS NULL AND $4 IS NULL)
$$;

CREATE FUNCTION rppsp_External_Harvests_Insert(Customer uuid, Product uuid, Harvested timestamp, HarvestedFor timestamp,
    Quantity numeric, QuantityUsed numeric)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblEXTERNAL_HARVESTS (Customer, Product, Harvested, HarvestedFor, Quantity, QuantityUsed)
    VALUES ($1, $2, $3::date, $4::date, $5, $6) RETURNING ID
$$;

CREATE FUNCTION rppsp_External_Harvests_Update(ID uuid, Customer uuid, Product uuid, Harvested timestamp,
    HarvestedFor timestamp, Quantity numeric, QuantityUsed numeric)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblEXTERNAL_HARVESTS SET Customer = $2, Product = $3, Harvested = $4::date, HarvestedFor = $5::date,
        Quantity = $6, QuantityUsed = $7
    WHERE tblEXTERNAL_HARVESTS.ID = $1 RETURNING ID
$$;

-- Harvests from a harvest day on (up to another when given) of a product and customer when given; with
-- MatchHarvestedFor those for the HarvestedFor day exactly (for no day when none is given), else
-- those for it or for no day (all when none is given).
CREATE FUNCTION rppsp_External_Harvests_List(HarvestedFrom timestamp, HarvestedTo timestamp DEFAULT NULL,
    HarvestedFor timestamp DEFAULT NULL, MatchHarvestedFor boolean DEFAULT true, Customer uuid DEFAULT NULL,
    Product uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Customer" uuid, "Product" uuid, "Harvested" timestamp, "Harvested For" timestamp,
               "Quantity" numeric, "Quantity Used" numeric)
LANGUAGE sql AS $$
    SELECT h.ID, h.Customer, h.Product, h.Harvested, h.HarvestedFor, h.Quantity, h.QuantityUsed
    FROM tblEXTERNAL_HARVESTS h
    WHERE h.Harvested::date >= $1::date AND ($2 IS NULL OR h.Harvested::date <= $2::date)
      AND (CASE WHEN coalesce($4, true) THEN h.HarvestedFor::date IS NOT DISTINCT FROM $3::date
                ELSE $3 IS NULL OR h.HarvestedFor IS NULL OR h.HarvestedFor::date = $3::date END)
      AND ($5 IS NULL OR h.Customer = $5) AND ($6 IS NULL OR h.Product = $6)
    ORDER BY h.Harvested, h.HarvestedFor NULLS FIRST
$$;

CREATE FUNCTION rppsp_External_Harvests_Use_Log_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "HarvestCustomer" uuid, "HarvestProduct" uuid, "HarvestDate" timestamp,
               "HarvestedFor" timestamp, "QuantityUsed" numeric, "OrderDateUsedOn" timestamp)
LANGUAGE sql AS $$
    SELECT l.ID, l.HarvestCustomer, l.HarvestProduct, l.HarvestDate, l.HarvestedFor, l.QuantityUsed, l.OrderDateUsedOn
    FROM tblEXTERNAL_HARVESTS_USE_LOG l WHERE l.ID = $1
$$;

-- Use logs from a harvest day on (up to another when given); with HarvestedFor days (from and/or
-- to), those within them (and those for no day with IncludeNoDate); with an order day, those used on it.
CREATE FUNCTION rppsp_External_Harvests_Use_Log_List(HarvestDateFrom timestamp, HarvestDateTo timestamp DEFAULT NULL,
    HarvestedForFrom timestamp DEFAULT NULL, HarvestedForTo timestamp DEFAULT NULL, IncludeNoDate boolean DEFAULT true,
    OrderDateUsedOn timestamp DEFAULT NULL, HarvestCustomer uuid DEFAULT NULL, HarvestProduct uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "HarvestCustomer" uuid, "HarvestProduct" uuid, "HarvestDate" timestamp,
               "HarvestedFor" timestamp, "QuantityUsed" numeric, "OrderDateUsedOn" timestamp)
LANGUAGE sql AS $$
    SELECT l.ID, l.HarvestCustomer, l.HarvestProduct, l.HarvestDate, l.HarvestedFor, l.QuantityUsed, l.OrderDateUsedOn
    FROM tblEXTERNAL_HARVESTS_USE_LOG l
    WHERE l.HarvestDate::date >= $1::date AND ($2 IS NULL OR l.HarvestDate::date <= $2::date)
      AND (($3 IS NULL AND $4 IS NULL)
           OR (l.HarvestedFor::date >= coalesce($3::date, '-infinity') AND l.HarvestedFor::date <= coalesce($4::date, 'infinity'))
           OR (coalesce($5, true) AND l.HarvestedFor IS NULL))
      AND ($6 IS NULL OR l.OrderDateUsedOn::date = $6::date)
      AND ($7 IS NULL OR l.HarvestCustomer = $7) AND ($8 IS NULL OR l.HarvestProduct = $8)
    ORDER BY l.HarvestDate
$$;

CREATE FUNCTION rppsp_External_Harvests_Use_Log_Insert(HarvestCustomer uuid, HarvestProduct uuid, HarvestDate timestamp,
    HarvestedFor timestamp, QuantityUsed numeric, OrderDateUsedOn timestamp)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblEXTERNAL_HARVESTS_USE_LOG (HarvestCustomer, HarvestProduct, HarvestDate, HarvestedFor, QuantityUsed, OrderDateUsedOn)
    VALUES ($1, $2, $3::date, $4::date, $5, $6::date) RETURNING ID
$$;

CREATE FUNCTION rppsp_External_Harvests_Use_Log_Update(ID uuid, HarvestCustomer uuid, HarvestProduct uuid,
    HarvestDate timestamp, HarvestedFor timestamp, QuantityUsed numeric, OrderDateUsedOn timestamp)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblEXTERNAL_HARVESTS_USE_LOG SET HarvestCustomer = $2, HarvestProduct = $3, HarvestDate = $4::date,
        HarvestedFor = $5::date, QuantityUsed = $6, OrderDateUsedOn = $7::date
    WHERE tblEXTERNAL_HARVESTS_USE_LOG.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_External_MassStock_Use_Log_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "MassStock" uuid, "Customer" uuid, "Product" uuid, "QuantityUsed" numeric, "DateUsed" timestamp)
LANGUAGE sql AS $$
    SELECT l.ID, l.MassStock, l.Customer, l.Product, l.QuantityUsed, l.DateUsed
    FROM tblEXTERNAL_MASSSTOCK_USE_LOG l WHERE l.ID = $1
$$;

CREATE FUNCTION rppsp_External_MassStock_Use_Log_List(DateFrom timestamp, DateTo timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "MassStock" uuid, "Customer" uuid, "Product" uuid, "QuantityUsed" numeric, "DateUsed" timestamp)
LANGUAGE sql AS $$
    SELECT l.ID, l.MassStock, l.Customer, l.Product, l.QuantityUsed, l.DateUsed
    FROM tblEXTERNAL_MASSSTOCK_USE_LOG l
    WHERE l.DateUsed::date >= $1::date AND ($2 IS NULL OR l.DateUsed::date <= $2::date)
    ORDER BY l.DateUsed
$$;

CREATE FUNCTION rppsp_External_MassStock_Use_Log_Insert(MassStock uuid, Customer uuid, Product uuid, QuantityUsed numeric,
    DateUsed timestamp)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblEXTERNAL_MASSSTOCK_USE_LOG (MassStock, Customer, Product, QuantityUsed, DateUsed)
    VALUES ($1, $2, $3, $4, $5::date) RETURNING ID
$$;

CREATE FUNCTION rppsp_External_MassStock_Use_Log_Update(ID uuid, MassStock uuid, Customer uuid, Product uuid,
    QuantityUsed numeric, DateUsed timestamp)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblEXTERNAL_MASSSTOCK_USE_LOG SET MassStock = $2, Customer = $3, Product = $4, QuantityUsed = $5,
        DateUsed = $6::date, LastModified = now()
    WHERE tblEXTERNAL_MASSSTOCK_USE_LOG.ID = $1 RETURNING ID
$$;
