-- DalviTra.Forecast_Sales (066_Forecasting): a customer's forecast of a product for a day, found
-- by ID or by product, customer and day; saved by insert/update (both return the ID); listed for
-- a product group from a day on; and the actual figures the forecast grid shows beside them.
CREATE FUNCTION rppsp_FORECAST_SALES_Detail_Select(ID uuid DEFAULT NULL, Product uuid DEFAULT NULL,
    Customer uuid DEFAULT NULL, "date" timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Customer" uuid, "Product" uuid, "ProductGroup" uuid, "OrderDate" timestamp,
               "LastModified" timestamp, "Value" integer, "LastModifiedBy" uuid)
LANGUAGE sql AS $$
    SELECT f.ID, f.Customer, f.Product, f.ProductGroup, f.OrderDate, f.LastModified, f.Value, f.LastModifiedBy
    FROM tblFORECAST_SALES f
    WHERE f.ID = $1 OR ($1 IS NULL AND f.Product = $2 AND f.Customer = $3 AND f.OrderDate::date = $4::date)
$$;

CREATE FUNCTION rppsp_FORECAST_SALES_Detail_Insert(Customer uuid, Product uuid, ProductGroup uuid,
    OrderDate timestamp, Value integer, LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblFORECAST_SALES (Customer, Product, ProductGroup, OrderDate, Value, LastModifiedBy)
    VALUES ($1, $2, $3, $4::date, $5, $6) RETURNING ID
$$;

CREATE FUNCTION rppsp_FORECAST_SALES_Detail_Update(ID uuid, Value integer, LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblFORECAST_SALES SET Value = $2, LastModifiedBy = $3, LastModified = now()
    WHERE tblFORECAST_SALES.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_FORECAST_SALES_Detail_List(ProductGroup uuid, DateFrom timestamp)
RETURNS TABLE ("ID" uuid, "OrderDate" timestamp, "Customer" uuid, "Customer Name" text, "Product" uuid,
               "Product Name" text, "Value" integer)
LANGUAGE sql AS $$
    SELECT f.ID, f.OrderDate, f.Customer, c.Name, f.Product, p.Name, f.Value
    FROM tblFORECAST_SALES f
    JOIN tblCUSTOMER c ON c.ID = f.Customer
    JOIN tblPRODUCT p ON p.ID = f.Product
    WHERE f.ProductGroup = $1 AND f.OrderDate >= $2::date
    ORDER BY f.OrderDate, c.Name, p.Name
$$;

-- Units of the group's products on sales order lines, per customer, product and required day,
-- from a day on (cancelled orders and lines left out).
CREATE FUNCTION rppsp_FORECAST_SALES_ACTUAL_List(DateFrom timestamp, ProductGroup uuid)
RETURNS TABLE ("OrderDate" timestamp, "Customer Name" text, "Product Name" text, "Amount" integer)
LANGUAGE sql AS $$
    SELECT h.RequiredDate::date::timestamp, c.Name, p.Name, round(sum(d.Qty))::integer
    FROM tblSALES_ORDER_HEADER h
    JOIN tblSALES_ORDER_DETAIL d ON d.Header = h.ID
    JOIN tblSTATUS hs ON hs.ID = h.Status
    JOIN tblSTATUS ds ON ds.ID = d.Status
    JOIN tblCUSTOMER c ON c.ID = h.Customer
    JOIN tblPRODUCT p ON p.ID = d.Product
    WHERE p.ProductGroup = $2 AND h.RequiredDate >= $1::date
      AND upper(hs.Code) <> 'CANCELLED' AND upper(ds.Code) <> 'CANCELLED'
    GROUP BY h.RequiredDate::date, c.Name, p.Name
    ORDER BY 1, 2, 3
$$;

-- Intake of the group on consignments per expected delivery day, from a day on, in the group's
-- common-denominator units (quantity x product units / common denominator, 1 when none): from
-- own supply as Harvest, from other suppliers as Purchase (cancelled consignments left out).
CREATE FUNCTION rppsp_FORECAST_CONSIGNMENTS_ACTUAL_List(DateFrom timestamp, ProductGroup uuid)
RETURNS TABLE ("OrderDate" timestamp, "Harvest" integer, "Purchase" integer)
LANGUAGE sql AS $$
    SELECT h.ExpectedDeliveryDate::date::timestamp,
           round(sum(CASE WHEN h.OwnSupplier THEN d.Quantity * p.Units / coalesce(nullif(g.CommonDenominator, 0), 1) ELSE 0 END))::integer,
           round(sum(CASE WHEN h.OwnSupplier THEN 0 ELSE d.Quantity * p.Units / coalesce(nullif(g.CommonDenominator, 0), 1) END))::integer
    FROM tblCONSIGNMENT_HEADER h
    JOIN tblCONSIGNMENT_DETAIL d ON d.HeaderID = h.ID
    JOIN tblSTATUS s ON s.ID = h.Status
    JOIN tblPRODUCT p ON p.ID = d.Product
    JOIN tblPRODUCT_GROUP g ON g.ID = p.ProductGroup
    WHERE p.ProductGroup = $2 AND h.ExpectedDeliveryDate >= $1::date AND upper(s.Code) <> 'CANCELLED'
    GROUP BY h.ExpectedDeliveryDate::date
    ORDER BY 1
$$;
