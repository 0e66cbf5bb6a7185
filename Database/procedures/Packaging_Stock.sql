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
