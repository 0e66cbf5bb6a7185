-- DalviTra.Consignment_Price_Schedule: the schedules still in force on or after a date (default
-- prices, without dates, always), of a group, product or supplier when given; the schedules of a
-- supplier's product, other than the one being saved, whose dates overlap the ones given (two
-- default prices overlap); one schedule; a new one, a change (dates and price), a removal; and the
-- unit price of a supplier's product on an order date: the default price, or the price of a
-- schedule covering the date, which comes last and so wins.
CREATE FUNCTION rppsp_CONSIGNMENT_PRICE_SCHEDULE_List(DateFrom timestamp, ProductGroup uuid DEFAULT NULL,
    Product uuid DEFAULT NULL, Supplier uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Supplier" text, "Product Group" text, "Product Code" text, "Product" text,
               "Date From" timestamp, "Date To" timestamp, "Unit Price" numeric)
LANGUAGE sql AS $$
    SELECT c.ID, s.Name, g.Name, p.ProductCode, p.Name, c.DateFrom, c.DateTo, c.UnitPrice
    FROM tblCONSIGNMENT_PRICE_SCHEDULE c
    JOIN tblSUPPLIER s ON s.ID = c.Supplier
    JOIN tblPRODUCT_GROUP g ON g.ID = c.ProductGroup
    JOIN tblPRODUCT p ON p.ID = c.Product
    WHERE (c.DateTo IS NULL OR c.DateTo >= $1)
      AND ($2 IS NULL OR c.ProductGroup = $2) AND ($3 IS NULL OR c.Product = $3) AND ($4 IS NULL OR c.Supplier = $4)
    ORDER BY s.Name, p.Name, c.DateFrom NULLS FIRST
$$;

CREATE FUNCTION rppsp_CONSIGNMENT_PRICING_SCHEDULE_Validate_Dates(Supplier uuid, Product uuid, CurrentID uuid,
    DateFrom timestamp, DateTo timestamp)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    SELECT c.ID FROM tblCONSIGNMENT_PRICE_SCHEDULE c
    WHERE c.Supplier = $1 AND c.Product = $2 AND c.ID <> $3
      AND (($4 IS NULL AND c.DateFrom IS NULL) OR (c.DateFrom <= $5 AND c.DateTo >= $4))
$$;

CREATE FUNCTION rppsp_CONSIGNMENT_PRICE_SCHEDULE_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Supplier" uuid, "ProductGroup" uuid, "Product" uuid, "UnitPrice" numeric,
               "LastModified" timestamp, "LastModifiedBy" uuid, "DateFrom" timestamp, "DateTo" timestamp)
LANGUAGE sql AS $$
    SELECT c.ID, c.Supplier, c.ProductGroup, c.Product, c.UnitPrice, c.LastModified, c.LastModifiedBy, c.DateFrom,
           c.DateTo
    FROM tblCONSIGNMENT_PRICE_SCHEDULE c WHERE c.ID = $1
$$;

CREATE FUNCTION rppsp_CONSIGNMENT_PRICING_SCHEDULE_Insert(Supplier uuid, ProductGroup uuid, Product uuid,
    DateFrom timestamp, DateTo timestamp, UnitPrice numeric, LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblCONSIGNMENT_PRICE_SCHEDULE (Supplier, ProductGroup, Product, DateFrom, DateTo, UnitPrice,
        LastModifiedBy)
    VALUES ($1, $2, $3, $4, $5, $6, $7)
    RETURNING ID
$$;

CREATE FUNCTION rppsp_CONSIGNMENT_PRICING_SCHEDULE_Update(ID uuid, DateFrom timestamp, DateTo timestamp,
    UnitPrice numeric, LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblCONSIGNMENT_PRICE_SCHEDULE SET DateFrom = $2, DateTo = $3, UnitPrice = $4, LastModifiedBy = $5,
        LastModified = now()
    WHERE ID = $1
    RETURNING ID
$$;

CREATE FUNCTION rppsp_CONSIGNMENT_PRICE_SCHEDULE_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblCONSIGNMENT_PRICE_SCHEDULE WHERE ID = $1
$$;

CREATE FUNCTION rppsp_CONSIGNMENT_PRICE_SCHEDULE_UNIT_PRICE_Select(Product uuid, OrderDate timestamp, Supplier uuid)
RETURNS TABLE ("UnitPrice" numeric)
LANGUAGE sql AS $$
    SELECT c.UnitPrice FROM tblCONSIGNMENT_PRICE_SCHEDULE c
    WHERE c.Product = $1 AND c.Supplier = $3
      AND (c.DateFrom IS NULL OR (c.DateFrom <= $2 AND c.DateTo >= $2))
    ORDER BY c.DateFrom NULLS FIRST
$$;
