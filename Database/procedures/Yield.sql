-- DalviTra.Yield: the production and yield reports, read from the raw material used on production
-- orders (tblPRODUCTION_RAW_MATERIAL_USAGE: a raw pallet, the amount of it used, the pallet made
-- from it and the quantity produced), between two times of use. A filter left out (NULL) takes
-- all: the order's production line and customer, the usage's batch, the product group of the raw
-- (or finished) product, the raw pallet's variety. The encryption key is taken, not used.

-- Raw material used, one line a raw product.
CREATE FUNCTION rppsp_REPORTING_RawMaterial_List_Select(EncryptionKey text DEFAULT NULL, FromDate timestamp DEFAULT NULL,
    ToDate timestamp DEFAULT NULL, ProductionLine uuid DEFAULT NULL, Batch uuid DEFAULT NULL,
    ProductGroup uuid DEFAULT NULL, Customer uuid DEFAULT NULL)
RETURNS TABLE ("Product Code" text, "Product" text, "Product Group" text, "Used" numeric)
LANGUAGE sql AS $$
    SELECT p.ProductCode, p.Name, g.Name, sum(u.Amount)
    FROM tblPRODUCTION_RAW_MATERIAL_USAGE u
    JOIN tblPRODUCTION_ORDER o ON o.ID = u."Order"
    JOIN tblPALLET r ON r.ID = u.RawPallet
    JOIN tblPRODUCT p ON p.ID = r.Product
    JOIN tblPRODUCT_GROUP g ON g.ID = p.ProductGroup
    WHERE u.AddedDate BETWEEN $2 AND $3 AND ($4 IS NULL OR o.ProductionLine = $4) AND ($5 IS NULL OR u.Batch = $5)
      AND ($6 IS NULL OR p.ProductGroup = $6) AND ($7 IS NULL OR o.Customer = $7)
    GROUP BY p.ProductCode, p.Name, g.Name
    ORDER BY p.ProductCode
$$;

-- Raw material used, one line a raw pallet: its standard weight (amount used times the product's
-- tray weight) and its scale weight (the share used of the pallet's weighed net weight).
CREATE FUNCTION rppsp_REPORTING_RawMaterial_Pallet_List_Select(EncryptionKey text DEFAULT NULL,
    FromDate timestamp DEFAULT NULL, ToDate timestamp DEFAULT NULL, ProductionLine uuid DEFAULT NULL,
    Batch uuid DEFAULT NULL, ProductGroup uuid DEFAULT NULL, Variety uuid DEFAULT NULL, Customer uuid DEFAULT NULL)
RETURNS TABLE ("Pallet" integer, "Product Code" text, "Product" text, "Variety" text, "Used" numeric,
               "Standard Weight" numeric, "Scale Weight" numeric)
LANGUAGE sql AS $$
    SELECT r.Number, p.ProductCode, p.Name, v.Name, sum(u.Amount), sum(u.Amount * p.DefaultTrayWeight),
           sum(CASE WHEN r.OriginalQuanity = 0 THEN 0 ELSE r.OriginalNetWeight * u.Amount / r.OriginalQuanity END)
    FROM tblPRODUCTION_RAW_MATERIAL_USAGE u
    JOIN tblPRODUCTION_ORDER o ON o.ID = u."Order"
    JOIN tblPALLET r ON r.ID = u.RawPallet
    JOIN tblPRODUCT p ON p.ID = r.Product
    LEFT JOIN tblVARIETY v ON v.ID = r.Variety
    WHERE u.AddedDate BETWEEN $2 AND $3 AND ($4 IS NULL OR o.ProductionLine = $4) AND ($5 IS NULL OR u.Batch = $5)
      AND ($6 IS NULL OR p.ProductGroup = $6) AND ($7 IS NULL OR r.Variety = $7) AND ($8 IS NULL OR o.Customer = $8)
    GROUP BY r.Number, p.ProductCode, p.Name, v.Name
    ORDER BY r.Number
$$;

-- Finished product made, one line a finished product.
CREATE FUNCTION rppsp_REPORTING_Finished_Products_List_Select(EncryptionKey text DEFAULT NULL,
    FromDate timestamp DEFAULT NULL, ToDate timestamp DEFAULT NULL, ProductionLine uuid DEFAULT NULL,
    Batch uuid DEFAULT NULL, ProductGroup uuid DEFAULT NULL, Customer uuid DEFAULT NULL)
RETURNS TABLE ("Product Code" text, "Product" text, "Product Group" text, "Produced" numeric)
LANGUAGE sql AS $$
    SELECT p.ProductCode, p.Name, g.Name, sum(u.ProducedQty)
    FROM tblPRODUCTION_RAW_MATERIAL_USAGE u
    JOIN tblPRODUCTION_ORDER o ON o.ID = u."Order"
    JOIN tblPALLET f ON f.ID = u.ProducedPallet
    JOIN tblPRODUCT p ON p.ID = f.Product
    JOIN tblPRODUCT_GROUP g ON g.ID = p.ProductGroup
    WHERE u.AddedDate BETWEEN $2 AND $3 AND ($4 IS NULL OR o.ProductionLine = $4) AND ($5 IS NULL OR u.Batch = $5)
      AND ($6 IS NULL OR p.ProductGroup = $6) AND ($7 IS NULL OR o.Customer = $7)
    GROUP BY p.ProductCode, p.Name, g.Name
    ORDER BY p.ProductCode
$$;

-- Finished product made, one line a finished pallet, with its net weight.
CREATE FUNCTION rppsp_REPORTING_Finished_Products_Pallet_List_Select(EncryptionKey text DEFAULT NULL,
    FromDate timestamp DEFAULT NULL, ToDate timestamp DEFAULT NULL, ProductionLine uuid DEFAULT NULL,
    Batch uuid DEFAULT NULL, ProductGroup uuid DEFAULT NULL, Variety uuid DEFAULT NULL, Customer uuid DEFAULT NULL)
RETURNS TABLE ("Pallet" integer, "Product Code" text, "Product" text, "Customer" text, "Produced" numeric,
               "Weight" numeric)
LANGUAGE sql AS $$
    SELECT f.Number, p.ProductCode, p.Name, c.Name, sum(u.ProducedQty), max(f.OriginalNetWeight)
    FROM tblPRODUCTION_RAW_MATERIAL_USAGE u
    JOIN tblPRODUCTION_ORDER o ON o.ID = u."Order"
    JOIN tblPALLET f ON f.ID = u.ProducedPallet
    JOIN tblPALLET r ON r.ID = u.RawPallet
    JOIN tblPRODUCT p ON p.ID = f.Product
    LEFT JOIN tblCUSTOMER c ON c.ID = o.Customer
    WHERE u.AddedDate BETWEEN $2 AND $3 AND ($4 IS NULL OR o.ProductionLine = $4) AND ($5 IS NULL OR u.Batch = $5)
      AND ($6 IS NULL OR p.ProductGroup = $6) AND ($7 IS NULL OR r.Variety = $7) AND ($8 IS NULL OR o.Customer = $8)
    GROUP BY f.Number, p.ProductCode, p.Name, c.Name
    ORDER BY f.Number
$$;

-- Yield, one line a produced pallet and the raw product it was made from: raw used, produced, the
-- produced quantity in the product's units ("Belbevik") and the yield (produced units over raw used).
CREATE FUNCTION rppsp_REPORTING_Yield_Select_List(FromDate timestamp DEFAULT NULL, ToDate timestamp DEFAULT NULL,
    ProductionLine uuid DEFAULT NULL, ProductGroup uuid DEFAULT NULL)
RETURNS TABLE ("Pallet" integer, "Finished Product" text, "Raw Material" text, "Raw Used" numeric,
               "Produced" numeric, "Belbevik Produced" numeric, "Yield %" numeric)
LANGUAGE sql AS $$
    SELECT f.Number, fp.Name, rp.Name, sum(u.Amount), sum(u.ProducedQty), sum(u.ProducedQty * fp.Units),
           round(100 * sum(u.ProducedQty * fp.Units) / nullif(sum(u.Amount), 0), 2)
    FROM tblPRODUCTION_RAW_MATERIAL_USAGE u
    JOIN tblPRODUCTION_ORDER o ON o.ID = u."Order"
    JOIN tblPALLET f ON f.ID = u.ProducedPallet
    JOIN tblPRODUCT fp ON fp.ID = f.Product
    JOIN tblPALLET r ON r.ID = u.RawPallet
    JOIN tblPRODUCT rp ON rp.ID = r.Product
    WHERE u.AddedDate BETWEEN $1 AND $2 AND ($3 IS NULL OR o.ProductionLine = $3) AND ($4 IS NULL OR fp.ProductGroup = $4)
    GROUP BY f.Number, fp.Name, rp.Name
    ORDER BY f.Number
$$;

-- Yield, one line a finished product and the raw product it was made from.
CREATE FUNCTION rppsp_REPORTING_Yield_Summary_List_Select(FromDate timestamp DEFAULT NULL, ToDate timestamp DEFAULT NULL,
    ProductionLine uuid DEFAULT NULL, ProductGroup uuid DEFAULT NULL)
RETURNS TABLE ("Finished Product" text, "Raw Material" text, "Raw Used" numeric, "Produced Qty" numeric,
               "Belbevik Produced Qty" numeric, "Yield %" numeric)
LANGUAGE sql AS $$
    SELECT fp.Name, rp.Name, sum(u.Amount), sum(u.ProducedQty), sum(u.ProducedQty * fp.Units),
           round(100 * sum(u.ProducedQty * fp.Units) / nullif(sum(u.Amount), 0), 2)
    FROM tblPRODUCTION_RAW_MATERIAL_USAGE u
    JOIN tblPRODUCTION_ORDER o ON o.ID = u."Order"
    JOIN tblPALLET f ON f.ID = u.ProducedPallet
    JOIN tblPRODUCT fp ON fp.ID = f.Product
    JOIN tblPALLET r ON r.ID = u.RawPallet
    JOIN tblPRODUCT rp ON rp.ID = r.Product
    WHERE u.AddedDate BETWEEN $1 AND $2 AND ($3 IS NULL OR o.ProductionLine = $3) AND ($4 IS NULL OR fp.ProductGroup = $4)
    GROUP BY fp.Name, rp.Name
    ORDER BY fp.Name, rp.Name
$$;
