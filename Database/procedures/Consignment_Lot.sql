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
