-- DalviTra.Product_Date_Code: for a customer's product, the fewest and most days of life it must
-- have at the depot, between two depot dates or (without dates) always. The list gives the date
-- codes still in force on or after a date (undated ones always), of a group, product or customer
-- when given. Dates clash with another date code of the customer and product as sales price
-- schedules' do.
CREATE FUNCTION rppsp_PRODUCT_DATE_CODE_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Customer" uuid, "ProductGroup" uuid, "Product" uuid, "MinDays" integer, "MaxDays" integer,
               "LastModified" timestamp, "LastModifiedBy" uuid, "DepotDateFrom" timestamp, "DepotDateTo" timestamp)
LANGUAGE sql AS $$
    SELECT d.ID, d.Customer, d.ProductGroup, d.Product, d.MinDays, d.MaxDays, d.LastModified, d.LastModifiedBy,
           d.DepotDateFrom, d.DepotDateTo
    FROM tblPRODUCT_DATE_CODE d WHERE d.ID = $1
$$;

CREATE FUNCTION rppsp_PRODUCT_DATE_CODE_List(DateFrom timestamp, ProductGroup uuid DEFAULT NULL,
    Product uuid DEFAULT NULL, Customer uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Customer" text, "Product Group" text, "Product Code" text, "Product" text,
               "Depot Date From" timestamp, "Depot Date To" timestamp, "Min Days" integer, "Max Days" integer)
LANGUAGE sql AS $$
    SELECT d.ID, c.Name, g.Name, p.ProductCode, p.Name, d.DepotDateFrom, d.DepotDateTo, d.MinDays, d.MaxDays
    FROM tblPRODUCT_DATE_CODE d
    JOIN tblCUSTOMER c ON c.ID = d.Customer
    JOIN tblPRODUCT_GROUP g ON g.ID = d.ProductGroup
    JOIN tblPRODUCT p ON p.ID = d.Product
    WHERE (d.DepotDateTo IS NULL OR d.DepotDateTo >= $1)
      AND ($2 IS NULL OR d.ProductGroup = $2) AND ($3 IS NULL OR d.Product = $3) AND ($4 IS NULL OR d.Customer = $4)
    ORDER BY c.Name, p.Name, d.DepotDateFrom NULLS FIRST
$$;

CREATE FUNCTION rppsp_PRODUCT_DATE_CODE_Validate_Dates(Customer uuid, Product uuid, CurrentID uuid,
    DateFrom timestamp DEFAULT NULL, DateTo timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    SELECT d.ID FROM tblPRODUCT_DATE_CODE d
    WHERE d.Customer = $1 AND d.Product = $2 AND d.ID <> $3
      AND CASE WHEN $4 IS NULL THEN d.DepotDateFrom IS NULL
               ELSE d.DepotDateFrom IS NOT NULL AND d.DepotDateFrom <= $5 AND d.DepotDateTo >= $4 END
$$;

CREATE FUNCTION rppsp_PRODUCT_DATE_CODE_Insert(Customer uuid, ProductGroup uuid, Product uuid, MinDays integer,
    MaxDays integer, LastModifiedBy uuid, DateFrom timestamp DEFAULT NULL, DateTo timestamp DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblPRODUCT_DATE_CODE (Customer, ProductGroup, Product, MinDays, MaxDays, LastModifiedBy, DepotDateFrom,
                                      DepotDateTo)
    VALUES ($1, $2, $3, $4, $5, $6, $7, $8) RETURNING ID
$$;

CREATE FUNCTION rppsp_PRODUCT_DATE_CODE_Update(ID uuid, MinDays integer, MaxDays integer, LastModifiedBy uuid,
    DateFrom timestamp DEFAULT NULL, DateTo timestamp DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblPRODUCT_DATE_CODE d
    SET MinDays = $2, MaxDays = $3, LastModifiedBy = $4, LastModified = now(), DepotDateFrom = $5, DepotDateTo = $6
    WHERE d.ID = $1
    RETURNING d.ID
$$;

CREATE FUNCTION rppsp_PRODUCT_DATE_CODE_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPRODUCT_DATE_CODE WHERE tblPRODUCT_DATE_CODE.ID = $1
$$;

-- The fewest and most days of life a customer's product must have at the depot on a depot day
-- (068: a consignment line's pallet dates): an undated date code, then one in force that day, which
-- comes last and so wins.
CREATE FUNCTION rppsp_PRODUCT_DATE_CODE_DATES_Select(Product uuid, DepotDate timestamp, Customer uuid)
RETURNS TABLE ("MinDays" integer, "MaxDays" integer)
LANGUAGE sql AS $$
    SELECT d.MinDays, d.MaxDays FROM tblPRODUCT_DATE_CODE d
    WHERE d.Product = $1 AND d.Customer = $3
      AND (d.DepotDateFrom IS NULL OR d.DepotDateFrom <= $2) AND (d.DepotDateTo IS NULL OR d.DepotDateTo >= $2)
    ORDER BY d.DepotDateFrom NULLS FIRST
$$;
