-- DalviTra.Sales_Order_Detail: one order line (its price with VAT worked out from the rate), the
-- lines of an order in their sort order (the product, types, status and how much is loaded to
-- despatch, under the names the screens read), and a new, changed or deleted line. A new line
-- takes the status NEW; a line still named by despatch, pre-despatch or production is refused
-- ("in use").
CREATE FUNCTION rppsp_SALES_ORDER_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Header" uuid, "Product" uuid, "Qty" numeric, "Status" uuid, "PriceExVAT" numeric,
               "VAT" numeric, "EnteredBy" uuid, "ModifiedBy" uuid, "EnteredDate" timestamp, "ModifiedDate" timestamp,
               "PriceIncVat" numeric, "TrayType" uuid, "PalletType" uuid, "SortOrder" integer, "ImportLineNo" numeric)
LANGUAGE sql AS $$
    SELECT d.ID, d.Header, d.Product, d.Qty, d.Status, d.PriceExVAT, d.VAT, d.EnteredBy, d.ModifiedBy, d.EnteredDate,
           d.ModifiedDate, round(d.PriceExVAT * (1 + d.VAT / 100), 4), d.TrayType, d.PalletType, d.SortOrder,
           d.ImportLineNo
    FROM tblSALES_ORDER_DETAIL d WHERE d.ID = $1
$$;

-- Code and Name repeat the product's code and name for the production order's product list (043),
-- which still shows those columns when it takes an order's lines.
CREATE FUNCTION rppsp_SALES_ORDER_Details_List_Select(Header uuid)
RETURNS TABLE ("ID" uuid, "Header" uuid, "ProductID" uuid, "Product Code" text, "Product" text,
               "Quantity" numeric, "Qty" numeric, "Price Ex VAT" numeric, "VAT Rate" numeric, "Tray Type" text,
               "Pallet Type" text, "OrigTrayType" uuid, "OrigPalletType" uuid, "Sort Order" integer,
               "Status" uuid, "Order Status" text, "Quantity Loaded To Despatch" numeric, "Code" text, "Name" text)
LANGUAGE sql AS $$
    SELECT d.ID, d.Header, d.Product, p.ProductCode, p.Name, d.Qty, d.Qty, d.PriceExVAT, d.VAT, t.Code, pt.Name,
           d.TrayType, d.PalletType, d.SortOrder, d.Status, s.Display,
           coalesce((SELECT sum(dd.DespatchedQuantity) FROM tblDESPATCH_DETAIL dd WHERE dd.SalesLine = d.ID), 0),
           p.ProductCode, p.Name
    FROM tblSALES_ORDER_DETAIL d
    JOIN tblPRODUCT p ON p.ID = d.Product
    JOIN tblSTATUS s ON s.ID = d.Status
    LEFT JOIN tblTRAY_TYPE t ON t.ID = d.TrayType
    LEFT JOIN tblPALLET_TYPE pt ON pt.ID = d.PalletType
    WHERE d.Header = $1
    ORDER BY d.SortOrder, p.Name
$$;

CREATE FUNCTION rppsp_SALES_ORDER_Detail_Insert(Header uuid, Product uuid, Qty numeric, ModifiedBy uuid,
    PriceExVAT numeric, Vat numeric, SortOrder integer, ImportLineNo numeric DEFAULT NULL,
    TrayType uuid DEFAULT NULL, PalletType uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblSALES_ORDER_DETAIL (Header, Product, Qty, Status, PriceExVAT, VAT, TrayType, PalletType, SortOrder,
                                       ImportLineNo, EnteredBy, ModifiedBy)
    SELECT $1, $2, $3, s.ID, $5, $6, $9, $10, $7, $8, $4, $4
    FROM tblSTATUS s WHERE upper(s.Type) = 'SALESORDER' AND upper(s.Code) = 'NEW'
    RETURNING ID
$$;

CREATE FUNCTION rppsp_SALES_ORDER_Detail_Update(ID uuid, Status uuid, Product uuid, Qty numeric, ModifiedBy uuid,
    PriceExVAT numeric, Vat numeric, SortOrder integer, TrayType uuid DEFAULT NULL, PalletType uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblSALES_ORDER_DETAIL d
    SET Status = $2, Product = $3, Qty = $4, ModifiedBy = $5, ModifiedDate = now(), PriceExVAT = $6, VAT = $7,
        SortOrder = $8, TrayType = $9, PalletType = $10
    WHERE d.ID = $1
    RETURNING d.ID
$$;

CREATE FUNCTION rppsp_SALES_ORDER_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblSALES_ORDER_DETAIL WHERE tblSALES_ORDER_DETAIL.ID = $1
$$;

-- The line of an order imported under a marketing organisation's line number (065_ImportExportData).
CREATE FUNCTION rppsp_SALES_ORDER_Detail_Search_ID_Select(Header uuid, LineNo numeric)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    SELECT d.ID FROM tblSALES_ORDER_DETAIL d WHERE d.Header = $1 AND d.ImportLineNo = $2
$$;
