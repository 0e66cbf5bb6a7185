-- DalviTra.Packaging_Stock, in its plainest form: one packaging batch by ID, else by number.
CREATE FUNCTION rppsp_PACKAGING_STOCK_Select(ID uuid DEFAULT NULL, Number bigint DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" bigint, "Product" uuid, "ValidFrom" timestamp, "ValidTo" timestamp, "Valid" boolean,
               "OriginalQuantity" numeric, "Quantity" numeric, "ManufacturerBatchNo" text, "Created" timestamp,
               "CreatedBy" uuid, "Supplier" uuid, "Price" numeric, "Comments" text)
LANGUAGE sql AS $$
    SELECT s.ID, s.Number, s.Product, s.ValidFrom, s.ValidTo, s.Valid, s.OriginalQuantity, s.Quantity,
           s.ManufacturerBatchNo, s.Created, s.CreatedBy, s.Supplier, s.Price, s.Comments
    FROM tblPACKAGING_STOCK s WHERE s.ID = $1 OR ($1 IS NULL AND s.Number = $2)
$$;

-- The packaging stock screen's list (058): only valid batches when Valid, else all; a group, a
-- product and a date range narrow it when given (a batch still valid on ValidFrom, begun by ValidTo).
-- The manufacturer's batch column keeps the name the screen addresses it by.
CREATE FUNCTION rppsp_PACKAGING_STOCK_List(Valid boolean, ProductGroup uuid DEFAULT NULL, Product uuid DEFAULT NULL,
    ValidFrom timestamp DEFAULT NULL, ValidTo timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" bigint, "Code" text, "Product" text, "Supplier" text, "Quantity" numeric,
               "Original Quantity" numeric, "Price" numeric, "Manufacturers atch" text, "Valid From" timestamp,
               "Valid To" timestamp, "Valid" boolean, "Comments" text)
LANGUAGE sql AS $$
    SELECT s.ID, s.Number, p.ProductCode, p.Name, su.Name, s.Quantity, s.OriginalQuantity, s.Price,
           s.ManufacturerBatchNo, s.ValidFrom, s.ValidTo, s.Valid, s.Comments
    FROM tblPACKAGING_STOCK s
    JOIN tblPRODUCT p ON p.ID = s.Product
    LEFT JOIN tblSUPPLIER su ON su.ID = s.Supplier
    WHERE (NOT $1 OR s.Valid) AND ($2 IS NULL OR p.ProductGroup = $2) AND ($3 IS NULL OR s.Product = $3)
      AND ($4 IS NULL OR s.ValidTo >= $4) AND ($5 IS NULL OR s.ValidFrom <= $5)
    ORDER BY s.Number DESC
$$;

-- A batch received (058): what was received is both its quantity and its original quantity. The
-- new ID and number come back as a row.
CREATE FUNCTION rppsp_PACKAGING_STOCK_Insert(Product uuid, ValidFrom timestamp, ManufacturerBatchNo text, CreatedBy uuid,
    Supplier uuid, Quantity numeric, ValidTo timestamp, Price numeric, Comments text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" bigint)
LANGUAGE sql AS $$
    INSERT INTO tblPACKAGING_STOCK (Product, ValidFrom, ManufacturerBatchNo, CreatedBy, Supplier, Quantity,
        OriginalQuantity, ValidTo, Price, Comments)
    VALUES ($1, $2, coalesce($3, ''), $4, $5, $6, $6, $7, $8, $9)
    RETURNING ID, Number
$$;

-- A batch edited or invalidated (058).
CREATE FUNCTION rppsp_PACKAGING_STOCK_Update(ID uuid, Valid boolean, Quantity numeric, ValidTo timestamp, Price numeric,
    Comments text DEFAULT NULL)
RETURNS void LANGUAGE sql AS $$
    UPDATE tblPACKAGING_STOCK SET Valid = $2, Quantity = $3, ValidTo = $4, Price = $5, Comments = $6
    WHERE tblPACKAGING_STOCK.ID = $1
$$;
