-- DalviTra.Production_BatchProcess (072's batch run): the pallets produced since the last batch of
-- a line (the orders on it, since the line's last batch) or of one order (since the order's last
-- batch) that no batch has shared raw material out to yet, with what their bills of material are
-- worked out from: the quantity in trays, the product's units and whether its bill is in percent.
CREATE FUNCTION rppsp_PRODUCTION_PALLET_ALLOCATION_BATCH_FINISHED_Select(Line uuid DEFAULT NULL,
    "order" uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "Product" uuid, "Group" uuid, "OriginalQuanity" numeric,
               "Units" numeric, "BOM Percentage" boolean)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, p.Product, pr.ProductGroup, p.OriginalQuanity, pr.Units, pr.BOMPercentage
    FROM tblPALLET p
    JOIN tblPRODUCTION_ORDER o ON o.ID = p.Production
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    LEFT JOIN tblPRODUCTION_LINE l ON l.ID = o.ProductionLine
    WHERE (o.ID = $2 OR ($2 IS NULL AND o.ProductionLine = $1))
      AND p.CreatedDate > coalesce(CASE WHEN $2 IS NULL THEN l.LastBatchDate ELSE o.LastBatchDate END, '-infinity')
      AND NOT EXISTS (SELECT 1 FROM tblPRODUCTION_RAW_MATERIAL_USAGE u WHERE u.ProducedPallet = p.ID)
    ORDER BY p.Number
$$;
