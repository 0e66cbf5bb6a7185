-- DalviTra.Consignment_Detail: the lines of a consignment with their product, group, field, plot,
-- plot reference, origin and customer names, the pallets they need and the quantity received on
-- their pallets; one line (its supplier's accreditations valid when one of them is active and in
-- date today); a new line (always NEW: the insert is sent no status), a change, and a removal. The
-- customer key is taken, not used.
CREATE FUNCTION rppsp_CONSIGNMENT_DETAILS_List_Select(HeaderID uuid, CustomerEncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "HeaderID" uuid, "StatusID" uuid, "Status" text, "ProductID" uuid, "Product Name" text,
               "ProductGroupID" uuid, "Product Group" text, "Quantity" numeric, "Trays Per Pallet" integer,
               "Pallets" integer, "Received" numeric, "Unit Price" numeric, "Order Line Value" numeric, "Vat" numeric,
               "Total Value" numeric, "FieldID" uuid, "Field Name" text, "PlotID" uuid, "Plot Name" text,
               "PlotRefID" uuid, "Plot Ref" text, "Variety" uuid, "Country" uuid, "Country Name" text, "Region" uuid,
               "Region Name" text, "Despatchable" boolean, "CustomerID" uuid, "Customer" text,
               "PreferredCustomer" uuid, "Prefered Customer" text)
LANGUAGE sql AS $$
    SELECT d.ID, d.HeaderID, d.Status, s.Display, d.Product, pr.Name, d.ProductGroup, g.Name, d.Quantity,
           d.TraysPerPallet, ceil(d.Quantity / nullif(d.TraysPerPallet, 0))::integer,
           coalesce((SELECT sum(p.OriginalQuanity) FROM tblPALLET p WHERE p.ConsignmentLine = d.ID), 0),
           d.UnitPrice, d.LineValue, d.Vat, d.TotalValue, d.Field, f.Name, d.Plot, pl.Name, d.PlotReference, r.Name,
           d.Variety, d.Country, co.Country, d.Region, re.Region, d.Despatchable, d.Customer, cu.Name,
           d.PreferredCustomer, pc.Name
    FROM tblCONSIGNMENT_DETAIL d
    JOIN tblPRODUCT pr ON pr.ID = d.Product
    LEFT JOIN tblSTATUS s ON s.ID = d.Status
    LEFT JOIN tblPRODUCT_GROUP g ON g.ID = d.ProductGroup
    LEFT JOIN tblFIELD f ON f.ID = d.Field
    LEFT JOIN tblPLOT pl ON pl.ID = d.Plot
    LEFT JOIN tblPLOT_REFERENCE r ON r.ID = d.PlotReference
    LEFT JOIN tblCOUNTRY co ON co.ID = d.Country
    LEFT JOIN tblREGION re ON re.ID = d.Region
    LEFT JOIN tblCUSTOMER cu ON cu.ID = d.Customer
    LEFT JOIN tblCUSTOMER pc ON pc.ID = d.PreferredCustomer
    WHERE d.HeaderID = $1 ORDER BY pr.Name
$$;

CREATE FUNCTION rppsp_CONSIGNMENT_DETAIL_Detail_Select(ID uuid, CustomerEncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "HeaderID" uuid, "Status" uuid, "ProductID" uuid, "ProductName" text, "ProductGroupID" uuid,
               "Quantity" numeric, "UnitPrice" numeric, "Trays Per Pallet" integer, "Vat" numeric,
               "Order Line Value" numeric, "Total Value" numeric, "Despatchable" boolean, "Comments" text,
               "CreatedBy" uuid, "LastModifiedBy" uuid, "TotalOriginalQuantity" numeric, "QuantityReceived" numeric,
               "CustomerID" uuid, "CustomerName" text, "FieldID" uuid, "PlotID" uuid, "PlotName" text,
               "PlotReferenceID" uuid, "PlotReferenceName" text, "Country" uuid, "Country Name" text, "Region" uuid,
               "Region Name" text, "PreferredCustomer" uuid, "Variety" uuid, "SupplierAccreditationsValid" boolean,
               "TrayType" uuid, "PalletType" uuid, "DepotDate" timestamp, "MinimumDepotDate" timestamp,
               "MaximumDepotDate" timestamp)
LANGUAGE sql AS $$
    SELECT d.ID, d.HeaderID, d.Status, d.Product, pr.Name, d.ProductGroup, d.Quantity, d.UnitPrice, d.TraysPerPallet,
           d.Vat, d.LineValue, d.TotalValue, d.Despatchable, d.Comments, d.CreatedBy, d.LastModifiedBy,
           received.Quantity, received.Quantity, d.Customer, cu.Name, d.Field, d.Plot, pl.Name, d.PlotReference, r.Name,
           d.Country, co.Country, d.Region, re.Region, d.PreferredCustomer, d.Variety,
           EXISTS (SELECT 1 FROM tblACCREDITATION a WHERE a.Supplier = h.Supplier AND a.Active
                   AND a.StartDate <= current_date AND a.EndDate >= current_date),
           d.TrayType, d.PalletType, d.DepotDate, d.MinimumDepotDate, d.MaximumDepotDate
    FROM tblCONSIGNMENT_DETAIL d
    JOIN tblCONSIGNMENT_HEADER h ON h.ID = d.HeaderID
    JOIN tblPRODUCT pr ON pr.ID = d.Product
    LEFT JOIN tblPLOT pl ON pl.ID = d.Plot
    LEFT JOIN tblPLOT_REFERENCE r ON r.ID = d.PlotReference
    LEFT JOIN tblCOUNTRY co ON co.ID = d.Country
    LEFT JOIN tblREGION re ON re.ID = d.Region
    LEFT JOIN tblCUSTOMER cu ON cu.ID = d.Customer
    CROSS JOIN LATERAL (SELECT coalesce(sum(p.OriginalQuanity), 0) AS Quantity FROM tblPALLET p
                        WHERE p.ConsignmentLine = d.ID) received
    WHERE d.ID = $1
$$;

CREATE FUNCTION rppsp_CONSIGNMENT_DETAIL_Detail_Insert(ProductID uuid, HeaderID uuid, Quantity numeric,
    UnitPrice numeric, CreatedBy uuid, LastModifiedBy uuid, ProductGroupID uuid, TraysPerPallet integer, Vat numeric,
    LineValue numeric, TotalValue numeric, Despatchable boolean, Comments text DEFAULT NULL,
    DepotDate timestamp DEFAULT NULL, MinimumDepotDate timestamp DEFAULT NULL, MaximumDepotDate timestamp DEFAULT NULL,
    FieldID uuid DEFAULT NULL, PlotID uuid DEFAULT NULL, PlotRefID uuid DEFAULT NULL,
    PreferredCustomer uuid DEFAULT NULL, CustomerID uuid DEFAULT NULL, Variety uuid DEFAULT NULL,
    Country uuid DEFAULT NULL, Region uuid DEFAULT NULL, TrayType uuid DEFAULT NULL, PalletType uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblCONSIGNMENT_DETAIL (Product, HeaderID, Quantity, UnitPrice, CreatedBy, LastModifiedBy,
        ProductGroup, TraysPerPallet, Vat, LineValue, TotalValue, Despatchable, Comments, DepotDate,
        MinimumDepotDate, MaximumDepotDate, Field, Plot, PlotReference, PreferredCustomer, Customer, Variety,
        Country, Region, TrayType, PalletType, Status)
    VALUES ($1, $2, $3, $4, $5, $6, $7, $8, $9, $10, $11, $12, coalesce($13, ''), $14, $15, $16, $17, $18, $19,
        $20, $21, $22, $23, $24, $25, $26,
        (SELECT s.ID FROM tblSTATUS s WHERE upper(s.Code) = 'NEW' AND upper(s.Type) = 'CONSIGNMENT'))
    RETURNING ID
$$;

CREATE FUNCTION rppsp_CONSIGNMENT_DETAIL_Detail_Update(ID uuid, Status uuid, ProductID uuid, HeaderID uuid,
    Quantity numeric, UnitPrice numeric, CreatedBy uuid, LastModifiedBy uuid, ProductGroupID uuid,
    TraysPerPallet integer, Vat numeric, LineValue numeric, TotalValue numeric, Despatchable boolean,
    Comments text DEFAULT NULL, DepotDate timestamp DEFAULT NULL, MinimumDepotDate timestamp DEFAULT NULL,
    MaximumDepotDate timestamp DEFAULT NULL, FieldID uuid DEFAULT NULL, PlotID uuid DEFAULT NULL,
    PlotRefID uuid DEFAULT NULL, PreferredCustomer uuid DEFAULT NULL, CustomerID uuid DEFAULT NULL,
    Variety uuid DEFAULT NULL, Country uuid DEFAULT NULL, Region uuid DEFAULT NULL, TrayType uuid DEFAULT NULL,
    PalletType uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblCONSIGNMENT_DETAIL SET Status = $2, Product = $3, HeaderID = $4, Quantity = $5, UnitPrice = $6,
        LastModifiedBy = $8, ProductGroup = $9, TraysPerPallet = $10, Vat = $11, LineValue = $12, TotalValue = $13,
        Despatchable = $14, Comments = coalesce($15, ''), DepotDate = $16, MinimumDepotDate = $17,
        MaximumDepotDate = $18, Field = $19, Plot = $20, PlotReference = $21, PreferredCustomer = $22, Customer = $23,
        Variety = $24, Country = $25, Region = $26, TrayType = $27, PalletType = $28, LastModifiedDate = now()
    WHERE ID = $1
    RETURNING ID
$$;

CREATE FUNCTION rppsp_CONSIGNMENT_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblCONSIGNMENT_DETAIL WHERE ID = $1
$$;

-- The bins labelled on a line over the weighbridge and not yet weighed into a lot (a bin set off
-- stock is no longer listed), oldest first.
CREATE FUNCTION rppsp_CONSIGNMENT_BULK_PALLET_List(ID uuid)
RETURNS TABLE ("ID" uuid, "Pallet No" integer, "Status" text, "Created" timestamp)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, s.Display, p.CreatedDate
    FROM tblPALLET p
    LEFT JOIN tblSTATUS s ON s.ID = p.Status
    WHERE p.ConsignmentLine = $1 AND p.Lot IS NULL AND coalesce(upper(s.Code), '') <> 'OFFSTOCK'
    ORDER BY p.Number
$$;
