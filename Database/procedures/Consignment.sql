-- DalviTra.Consignment, in its plainest form: the consignments expected between two dates in the
-- given statuses (a list of status IDs, each followed by a comma; all without one), of one
-- supplier when given and always the one named by AlwaysInclude; and one consignment by ID or
-- number. The supplier key is taken, not used.
CREATE FUNCTION rppsp_CONSIGNMENT_Header_List_Select(SupplierEncryptionKey text, DateFrom timestamp,
    DateTo timestamp, AlwaysInclude uuid DEFAULT NULL, Status text DEFAULT NULL, Supplier uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "Supplier" text, "Purchase Order" text, "Expected Date" timestamp,
               "Receipt Date" timestamp, "Status" text, "Status Code" text)
LANGUAGE sql AS $$
    SELECT c.ID, c.ConsNo, su.Name, c.PurchaseOrder, c.ExpectedDeliveryDate, c.ExpectedDeliveryDate, s.Display, s.Code
    FROM tblCONSIGNMENT_HEADER c
    JOIN tblSUPPLIER su ON su.ID = c.Supplier
    JOIN tblSTATUS s ON s.ID = c.Status
    WHERE c.ID = $4
       OR (c.ExpectedDeliveryDate >= $2 AND ($3 IS NULL OR c.ExpectedDeliveryDate <= $3)
           AND ($5 IS NULL OR c.Status::text = ANY (string_to_array(lower($5), ',')))
           AND ($6 IS NULL OR c.Supplier = $6))
    ORDER BY c.ConsNo
$$;

CREATE FUNCTION rppsp_CONSIGNMENT_HEADER_Detail_Select(ID uuid DEFAULT NULL, Number integer DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "ConsNo" integer, "OrderDate" timestamp, "ExpectedDeliveryDate" timestamp, "Supplier" uuid,
               "Vehicle" uuid, "Status" uuid, "QA_DeliveryVehicleClean" boolean,
               "QA_PackagingFreeOfContaminents" boolean, "QA_PalletsIntact" boolean, "CreatedBy" uuid,
               "CreatedDate" timestamp, "ModifiedBy" uuid, "ModifiedDate" timestamp, "OwnSupplier" boolean,
               "PurchaseOrder" text, "Gang" uuid)
LANGUAGE sql AS $$
    SELECT c.ID, c.ConsNo, c.OrderDate, c.ExpectedDeliveryDate, c.Supplier, c.Vehicle, c.Status,
           c.QA_DeliveryVehicleClean, c.QA_PackagingFreeOfContaminents, c.QA_PalletsIntact, c.CreatedBy,
           c.CreatedDate, c.ModifiedBy, c.ModifiedDate, c.OwnSupplier, c.PurchaseOrder, c.Gang
    FROM tblCONSIGNMENT_HEADER c WHERE c.ID = $1 OR ($1 IS NULL AND c.ConsNo = $2)
$$;
