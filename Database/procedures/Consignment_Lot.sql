-- DalviTra.Consignment_Lot, in its plainest form: one lot.
CREATE FUNCTION rppsp_CONSIGNMENT_LOT_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "DetailID" uuid, "LastModifiedBy" uuid, "LastModified" timestamp, "Lot" integer,
               "QA_DeliveryVehicleClean" boolean, "QA_PalletsIntact" boolean, "QA_PackagingFreeOfContaminents" boolean,
               "Temperature" numeric, "HarvestDate" timestamp, "ReceiptScanBarcode" text)
LANGUAGE sql AS $$
    SELECT l.ID, l.DetailID, l.LastModifiedBy, l.LastModified, l.Lot, l.QA_DeliveryVehicleClean, l.QA_PalletsIntact,
           l.QA_PackagingFreeOfContaminents, l.Temperature, l.HarvestDate, l.ReceiptScanBarcode
    FROM tblCONSIGNMENT_LOT l WHERE l.ID = $1
$$;

-- A new lot of a line (the next lot number), with its intake checks, temperature, harvest date and
-- the tray barcode it was scanned from; the harvest date and barcode are left out when not known.
CREATE FUNCTION rppsp_CONSIGNMENT_LOT_Detail_Insert(DetailID uuid, LastModifiedBy uuid, Temperature numeric,
    QA_DeliveryVehicleClean boolean, QAPalletsIntact boolean, QA_PackagingFreeOfContaminents boolean,
    HarvestDate timestamp DEFAULT NULL, ReceiptScanBarcode text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblCONSIGNMENT_LOT (DetailID, LastModifiedBy, Temperature, QA_DeliveryVehicleClean, QA_PalletsIntact,
        QA_PackagingFreeOfContaminents, HarvestDate, ReceiptScanBarcode)
    VALUES ($1, $2, $3, $4, $5, $6, $7, $8)
    RETURNING ID
$$;

-- Every lot by its number (the stock report's lot filter, 023).
CREATE FUNCTION rppsp_CONSIGNMENT_LOTS_List_Select()
RETURNS TABLE ("ID" uuid, "Lot" integer)
LANGUAGE sql AS $$
    SELECT l.ID, l.Lot FROM tblCONSIGNMENT_LOT l ORDER BY l.Lot DESC
$$;
