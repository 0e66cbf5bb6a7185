-- DalviTra.Sales_Order_Detail, in its plainest form: one order line, its price with VAT worked out.
CREATE FUNCTION rppsp_SALES_ORDER_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Header" uuid, "Product" uuid, "Qty" numeric, "Status" uuid, "PriceExVAT" numeric,
               "VAT" numeric, "EnteredBy" uuid, "ModifiedBy" uuid, "EnteredDate" timestamp, "ModifiedDate" timestamp,
               "PriceIncVat" numeric, "TrayType" uuid, "PalletType" uuid, "SortOrder" integer, "ImportLineNo" numeric)
LANGUAGE sql AS $$
    SELECT d.ID, d.Header, d.Product, d.Qty, d.Status, d.PriceExVAT, d.VAT, d.EnteredBy, d.ModifiedBy, d.EnteredDate,
           d.ModifiedDate, d.PriceExVAT + d.VAT, d.TrayType, d.PalletType, d.SortOrder, d.ImportLineNo
    FROM tblSALES_ORDER_DETAIL d WHERE d.ID = $1
$$;
