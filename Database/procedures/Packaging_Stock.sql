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
-- The packaging forecast (066) sums the current quantity (a whole count) under the name "Current Qty".
CREATE FUNCTION rppsp_PACKAGING_STOCK_List(Valid boolean, ProductGroup uuid DEFAULT NULL, Product uuid DEFAULT NULL,
    ValidFrom timestamp DEFAULT NULL, ValidTo timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" bigint, "Code" text, "Product" text, "Supplier" text, "Quantity" numeric,
               "Original Quantity" numeric, "Price" numeric, "Manufacturers atch" text, "Valid From" timestamp,
               "Valid To" timestamp, "Valid" boolean, "Comments" text, "Current Qty" integer)
LANGUAGE sql AS $$
    SELECT s.ID, s.Number, p.ProductCode, p.Name, su.Name, s.Quantity, s.OriginalQuantity, s.Price,
           s.ManufacturerBatchNo, s.ValidFrom, s.ValidTo, s.Valid, s.Comments, round(s.Quantity)::integer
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

-- The packaging stock report (023), summary: each packaging product of a packaging group (all, or
-- the one given) with the quantity on its batches (only the batches marked valid with ValidOnly)
-- and its product's red and amber warning levels.
CREATE FUNCTION rppsp_STOCK_PACKAGING_SUMMARY_List_Select(ProductGroup uuid DEFAULT NULL, ValidOnly boolean DEFAULT false)
RETURNS TABLE ("ProductGroupID" uuid, "ProductID" uuid, "Product Group" text, "Code" text, "Product" text,
               "Batches" bigint, "Quantity" numeric, "Amber Warning Level" integer, "Red Warning Level" integer)
LANGUAGE sql AS $$
    SELECT g.ID, p.ID, g.Name, p.ProductCode, p.Name, count(s.ID), coalesce(sum(s.Quantity), 0),
           p.AmberWarningLevel, p.RedWarningLevel
    FROM tblPRODUCT p
    JOIN tblPRODUCT_GROUP g ON g.ID = p.ProductGroup AND g.Packaging
    LEFT JOIN tblPACKAGING_STOCK s ON s.Product = p.ID AND s.Quantity > 0 AND (NOT coalesce($2, false) OR s.Valid)
    WHERE p.Enabled AND ($1 IS NULL OR g.ID = $1)
    GROUP BY g.ID, p.ID
    ORDER BY g.Name, p.Name
$$;

-- The packaging stock report (023) by batch: the batches with stock left of a packaging group (all,
-- or the one given), only those marked valid with ValidOnly.
CREATE FUNCTION rppsp_STOCK_PACKAGING_BATCH_List_Select(ProductGroup uuid DEFAULT NULL, ValidOnly boolean DEFAULT false)
RETURNS TABLE ("ID" uuid, "ProductGroupID" uuid, "ProductID" uuid, "Batch" bigint, "Product Group" text, "Code" text,
               "Product" text, "Supplier" text, "Manufacturer Batch" text, "Quantity" numeric, "Original Quantity" numeric,
               "Valid From" timestamp, "Valid To" timestamp, "Valid" boolean)
LANGUAGE sql AS $$
    SELECT s.ID, g.ID, p.ID, s.Number, g.Name, p.ProductCode, p.Name, su.Name, s.ManufacturerBatchNo, s.Quantity,
           s.OriginalQuantity, s.ValidFrom, s.ValidTo, s.Valid
    FROM tblPACKAGING_STOCK s
    JOIN tblPRODUCT p ON p.ID = s.Product
    JOIN tblPRODUCT_GROUP g ON g.ID = p.ProductGroup
    LEFT JOIN tblSUPPLIER su ON su.ID = s.Supplier
    WHERE s.Quantity > 0 AND (NOT coalesce($2, false) OR s.Valid) AND ($1 IS NULL OR g.ID = $1)
    ORDER BY g.Name, p.Name, s.Number
$$;
