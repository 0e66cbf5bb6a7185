-- DalviTra.Forecast_Raw (066_Forecasting): a product group's intake forecast for a day, found by
-- ID or by group and day; saved by insert/update (both return the ID); listed from a day on.
CREATE FUNCTION rppsp_FORECAST_RAW_Detail_Select(ID uuid DEFAULT NULL, ProductGroup uuid DEFAULT NULL,
    ReceiptDate timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "ProductGroup" uuid, "DateOfReceipt" timestamp, "Purchase" integer, "Harvest" integer,
               "Stock" integer, "LastModified" timestamp, "LastModifiedBy" uuid)
LANGUAGE sql AS $$
    SELECT f.ID, f.ProductGroup, f.DateOfReceipt, f.Purchase, f.Harvest, f.Stock, f.LastModified, f.LastModifiedBy
    FROM tblFORECAST_RAW f
    WHERE f.ID = $1 OR ($1 IS NULL AND f.ProductGroup = $2 AND f.DateOfReceipt::date = $3::date)
$$;

CREATE FUNCTION rppsp_FORECAST_RAW_Detail_Insert(ProductGroup uuid, ReceiptDate timestamp, Purchase integer,
    Harvest integer, Stock integer, LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblFORECAST_RAW (ProductGroup, DateOfReceipt, Purchase, Harvest, Stock, LastModifiedBy)
    VALUES ($1, $2::date, $3, $4, $5, $6) RETURNING ID
$$;

CREATE FUNCTION rppsp_FORECAST_RAW_Detail_Update(ID uuid, Purchase integer, Harvest integer, Stock integer,
    LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblFORECAST_RAW SET Purchase = $2, Harvest = $3, Stock = $4, LastModifiedBy = $5, LastModified = now()
    WHERE tblFORECAST_RAW.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_FORECAST_RAW_Detail_List(ProductGroup uuid, DateFrom timestamp)
RETURNS TABLE ("ID" uuid, "DateOfReceipt" timestamp, "Harvest" integer, "Purchase" integer, "Stock" integer)
LANGUAGE sql AS $$
    SELECT f.ID, f.DateOfReceipt, f.Harvest, f.Purchase, f.Stock
    FROM tblFORECAST_RAW f
    WHERE f.ProductGroup = $1 AND f.DateOfReceipt >= $2::date
    ORDER BY f.DateOfReceipt
$$;
