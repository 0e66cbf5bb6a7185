-- DalviTra.Sales_Price_Schedule: a customer's price for a product, dated or (without dates) its
-- default. The unit price of an order date is the dated schedule covering it, else the default
-- (the dated one is read last, so it wins). Dates clash with another schedule of the customer and
-- product when both ranges meet, or when both are defaults. The list gives the schedules still in
-- force on or after a date (defaults always), of a group, product or customer when given.
CREATE FUNCTION rppsp_SALES_PRICE_SCHEDULE_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Customer" uuid, "ProductGroup" uuid, "Product" uuid, "UnitPrice" numeric,
               "LastModified" timestamp, "LastModifiedBy" uuid, "DateFrom" timestamp, "DateTo" timestamp)
LANGUAGE sql AS $$
    SELECT s.ID, s.Customer, s.ProductGroup, s.Product, s.UnitPrice, s.LastModified, s.LastModifiedBy, s.DateFrom,
           s.DateTo
    FROM tblSALES_PRICE_SCHEDULE s WHERE s.ID = $1
$$;

CREATE FUNCTION rppsp_SALES_PRICE_SCHEDULE_List(DateFrom timestamp, ProductGroup uuid DEFAULT NULL,
    Product uuid DEFAULT NULL, Customer uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Customer" text, "Product Group" text, "Product Code" text, "Product" text,
               "Date From" timestamp, "Date To" timestamp, "Unit Price" numeric)
LANGUAGE sql AS $$
    SELECT s.ID, c.Name, g.Name, p.ProductCode, p.Name, s.DateFrom, s.DateTo, s.UnitPrice
    FROM tblSALES_PRICE_SCHEDULE s
    JOIN tblCUSTOMER c ON c.ID = s.Customer
    JOIN tblPRODUCT_GROUP g ON g.ID = s.ProductGroup
    JOIN tblPRODUCT p ON p.ID = s.Product
    WHERE (s.DateTo IS NULL OR s.DateTo >= $1)
      AND ($2 IS NULL OR s.ProductGroup = $2) AND ($3 IS NULL OR s.Product = $3) AND ($4 IS NULL OR s.Customer = $4)
    ORDER BY c.Name, p.Name, s.DateFrom NULLS FIRST
$$;

CREATE FUNCTION rppsp_SALES_PRICE_SCHEDULE_UNIT_PRICE_Select(Product uuid, OrderDate timestamp, Customer uuid)
RETURNS TABLE ("UnitPrice" numeric)
LANGUAGE sql AS $$
    SELECT s.UnitPrice FROM tblSALES_PRICE_SCHEDULE s
    WHERE s.Product = $1 AND s.Customer = $3
      AND ((s.DateFrom IS NULL AND s.DateTo IS NULL) OR $2 BETWEEN s.DateFrom AND s.DateTo)
    ORDER BY s.DateFrom IS NOT NULL, s.DateFrom
$$;

CREATE FUNCTION rppsp_SALES_PRICING_SCHEDULE_Validate_Dates(Customer uuid, Product uuid, CurrentID uuid,
    DateFrom timestamp DEFAULT NULL, DateTo timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    SELECT s.ID FROM tblSALES_PRICE_SCHEDULE s
    WHERE s.Customer = $1 AND s.Product = $2 AND s.ID <> $3
      AND CASE WHEN $4 IS NULL THEN s.DateFrom IS NULL
               ELSE s.DateFrom IS NOT NULL AND s.DateFrom <= $5 AND s.DateTo >= $4 END
$$;

CREATE FUNCTION rppsp_SALES_PRICING_SCHEDULE_Insert(Customer uuid, ProductGroup uuid, Product uuid, UnitPrice numeric,
    LastModifiedBy uuid, DateFrom timestamp DEFAULT NULL, DateTo timestamp DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblSALES_PRICE_SCHEDULE (Customer, ProductGroup, Product, UnitPrice, LastModifiedBy, DateFrom, DateTo)
    VALUES ($1, $2, $3, $4, $5, $6, $7) RETURNING ID
$$;

CREATE FUNCTION rppsp_SALES_PRICING_SCHEDULE_Update(ID uuid, UnitPrice numeric, LastModifiedBy uuid,
    DateFrom timestamp DEFAULT NULL, DateTo timestamp DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblSALES_PRICE_SCHEDULE s
    SET UnitPrice = $2, LastModifiedBy = $3, LastModified = now(), DateFrom = $4, DateTo = $5
    WHERE s.ID = $1
    RETURNING s.ID
$$;

CREATE FUNCTION rppsp_SALES_PRICE_SCHEDULE_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblSALES_PRICE_SCHEDULE WHERE tblSALES_PRICE_SCHEDULE.ID = $1
$$;
