-- DalviTra.Forecast_Packaging (066_Forecasting): a day's forecast for one packaging product,
-- pallet type or tray type, found by ID or by item and day (the two items not meant come as the
-- empty GUID); saved by insert/update (both return the ID); listed from a day on; and the usage
-- that sales orders and sales forecasts imply for the item.
CREATE FUNCTION rppsp_FORECAST_PACKAGING_Detail_Select(ID uuid DEFAULT NULL, Packaging uuid DEFAULT NULL,
    Pallet uuid DEFAULT NULL, Tray uuid DEFAULT NULL, ReceiptDate timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Packaging" uuid, "Pallet" uuid, "Tray" uuid, "DateOfReceipt" timestamp, "Purchase" integer,
               "Usage" integer, "Stock" integer, "Comments" text, "LastModified" timestamp, "LastModifiedBy" uuid)
LANGUAGE sql AS $$
    SELECT f.ID, f.Packaging, f.Pallet, f.Tray, f.DateOfReceipt, f.Purchase, f.Usage, f.Stock, f.Comments,
           f.LastModified, f.LastModifiedBy
    FROM tblFORECAST_PACKAGING f
    WHERE f.ID = $1
       OR ($1 IS NULL AND f.DateOfReceipt::date = $5::date
           AND coalesce(f.Packaging, '00000000-0000-0000-0000-000000000000') = coalesce($2, '00000000-0000-0000-0000-000000000000')
           AND coalesce(f.Pallet, '00000000-0000-0000-0000-000000000000') = coalesce($3, '00000000-0000-0000-0000-000000000000')
           AND coalesce(f.Tray, '00000000-0000-0000-0000-000000000000') = coalesce($4, '00000000-0000-0000-0000-000000000000'))
$$;

CREATE FUNCTION rppsp_FORECAST_PACKAGING_Detail_Insert(ReceiptDate timestamp, Purchase integer, Usage integer,
    Stock integer, Comments text, LastModifiedBy uuid, Packaging uuid DEFAULT NULL, Tray uuid DEFAULT NULL,
    Pallet uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblFORECAST_PACKAGING (Packaging, Pallet, Tray, DateOfReceipt, Purchase, Usage, Stock, Comments, LastModifiedBy)
    VALUES ($7, $9, $8, $1::date, $2, $3, $4, coalesce($5, ''), $6) RETURNING ID
$$;

CREATE FUNCTION rppsp_FORECAST_PACKAGING_Detail_Update(ID uuid, Purchase integer, Usage integer, Stock integer,
    Comments text, LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblFORECAST_PACKAGING SET Purchase = $2, Usage = $3, Stock = $4, Comments = coalesce($5, ''),
        LastModifiedBy = $6, LastModified = now()
    WHERE tblFORECAST_PACKAGING.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_FORECAST_PACKAGING_Detail_List(DateFrom timestamp, Packaging uuid DEFAULT NULL,
    Pallet uuid DEFAULT NULL, Tray uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "DateOfReceipt" timestamp, "Purchase" integer, "Usage" integer, "Stock" integer,
               "Comments" text)
LANGUAGE sql AS $$
    SELECT f.ID, f.DateOfReceipt, f.Purchase, f.Usage, f.Stock, f.Comments
    FROM tblFORECAST_PACKAGING f
    WHERE f.DateOfReceipt >= $1::date
      AND (f.Packaging = $2 OR f.Pallet = $3 OR f.Tray = $4)
    ORDER BY f.DateOfReceipt
$$;

-- Sales order lines (not cancelled) by required day from a day on: a packaging product's usage
-- is the trays ordered times its quantity per tray on the product's active packaging bill of
-- materials; a pallet type's is the pallets the trays fill (trays per pallet of the product); a
-- tray type's is the trays. The line's tray and pallet types come first, the product's after.
CREATE FUNCTION rppsp_FORECAST_PACKAGING_Usage_Actual_List(DateFrom timestamp, Packaging uuid)
RETURNS TABLE ("OrderDate" timestamp, "Usage" integer)
LANGUAGE sql AS $$
    SELECT h.RequiredDate::date::timestamp, ceil(sum(d.Qty * b.Quantity))::integer
    FROM tblSALES_ORDER_HEADER h
    JOIN tblSALES_ORDER_DETAIL d ON d.Header = h.ID
    JOIN tblSTATUS hs ON hs.ID = h.Status
    JOIN tblSTATUS ds ON ds.ID = d.Status
    JOIN tblBILL_OF_MATERIAL_PACKAGING b ON b.Product = d.Product AND b.Active
    WHERE b.Packaging = $2 AND h.RequiredDate >= $1::date
      AND upper(hs.Code) <> 'CANCELLED' AND upper(ds.Code) <> 'CANCELLED'
    GROUP BY h.RequiredDate::date
    ORDER BY 1
$$;

CREATE FUNCTION rppsp_FORECAST_PALLET_Usage_Actual_List(DateFrom timestamp, PalletType uuid)
RETURNS TABLE ("OrderDate" timestamp, "Usage" integer)
LANGUAGE sql AS $$
    SELECT h.RequiredDate::date::timestamp, sum(ceil(d.Qty / greatest(p.DefaultTraysPerPallet, 1)))::integer
    FROM tblSALES_ORDER_HEADER h
    JOIN tblSALES_ORDER_DETAIL d ON d.Header = h.ID
    JOIN tblSTATUS hs ON hs.ID = h.Status
    JOIN tblSTATUS ds ON ds.ID = d.Status
    JOIN tblPRODUCT p ON p.ID = d.Product
    WHERE coalesce(d.PalletType, p.PalletType) = $2 AND h.RequiredDate >= $1::date
      AND upper(hs.Code) <> 'CANCELLED' AND upper(ds.Code) <> 'CANCELLED'
    GROUP BY h.RequiredDate::date
    ORDER BY 1
$$;

CREATE FUNCTION rppsp_FORECAST_TRAY_Usage_Actual_List(DateFrom timestamp, Tray uuid)
RETURNS TABLE ("OrderDate" timestamp, "Usage" integer)
LANGUAGE sql AS $$
    SELECT h.RequiredDate::date::timestamp, ceil(sum(d.Qty))::integer
    FROM tblSALES_ORDER_HEADER h
    JOIN tblSALES_ORDER_DETAIL d ON d.Header = h.ID
    JOIN tblSTATUS hs ON hs.ID = h.Status
    JOIN tblSTATUS ds ON ds.ID = d.Status
    JOIN tblPRODUCT p ON p.ID = d.Product
    WHERE coalesce(d.TrayType, p.TrayType) = $2 AND h.RequiredDate >= $1::date
      AND upper(hs.Code) <> 'CANCELLED' AND upper(ds.Code) <> 'CANCELLED'
    GROUP BY h.RequiredDate::date
    ORDER BY 1
$$;

-- The same usage from the sales forecasts (tblFORECAST_SALES: units of a product per customer and
-- day), through the product's packaging bill of materials, pallet type and tray type.
CREATE FUNCTION rppsp_FORECAST_PACKAGING_Usage_Forecast_List(DateFrom timestamp, Packaging uuid)
RETURNS TABLE ("OrderDate" timestamp, "Usage" integer)
LANGUAGE sql AS $$
    SELECT f.OrderDate::date::timestamp, ceil(sum(f.Value * b.Quantity))::integer
    FROM tblFORECAST_SALES f
    JOIN tblBILL_OF_MATERIAL_PACKAGING b ON b.Product = f.Product AND b.Active
    WHERE b.Packaging = $2 AND f.OrderDate >= $1::date AND f.Value <> 0
    GROUP BY f.OrderDate::date
    ORDER BY 1
$$;

CREATE FUNCTION rppsp_FORECAST_PALLET_Usage_Forecast_List(DateFrom timestamp, PalletType uuid)
RETURNS TABLE ("OrderDate" timestamp, "Usage" integer)
LANGUAGE sql AS $$
    SELECT f.OrderDate::date::timestamp, sum(ceil(f.Value::numeric / greatest(p.DefaultTraysPerPallet, 1)))::integer
    FROM tblFORECAST_SALES f
    JOIN tblPRODUCT p ON p.ID = f.Product
    WHERE p.PalletType = $2 AND f.OrderDate >= $1::date AND f.Value <> 0
    GROUP BY f.OrderDate::date
    ORDER BY 1
$$;

CREATE FUNCTION rppsp_FORECAST_TRAY_Usage_Forecast_List(DateFrom timestamp, Tray uuid)
RETURNS TABLE ("OrderDate" timestamp, "Usage" integer)
LANGUAGE sql AS $$
    SELECT f.OrderDate::date::timestamp, sum(f.Value)::integer
    FROM tblFORECAST_SALES f
    JOIN tblPRODUCT p ON p.ID = f.Product
    WHERE p.TrayType = $2 AND f.OrderDate >= $1::date AND f.Value <> 0
    GROUP BY f.OrderDate::date
    ORDER BY 1
$$;
