-- DalviTra.Consignment: the consignments expected between two dates in the given statuses (a list
-- of status IDs, each followed by a comma; all without one), of one supplier when given and always
-- the one named by AlwaysInclude, with the day the first pallet was booked in as their receipt date
-- ("Number" and "Cons No" both give the consignment number); one consignment by ID or number; a new
-- one (always NEW: the insert is sent no status), a change, a removal (its lines go with it), and
-- the consignment of a purchase order on an order day. The supplier key is taken, not used.
CREATE FUNCTION rppsp_CONSIGNMENT_Header_List_Select(SupplierEncryptionKey text, DateFrom timestamp,
    DateTo timestamp, AlwaysInclude uuid DEFAULT NULL, Status text DEFAULT NULL, Supplier uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "Cons No" integer, "Supplier" uuid, "Supplier Name" text,
               "Purchase Order" text, "Order Date" timestamp, "Expected Date" timestamp, "Receipt Date" timestamp,
               "Gang" text, "Status" text, "StatusID" uuid, "Status Code" text)
LANGUAGE sql AS $$
    SELECT c.ID, c.ConsNo, c.ConsNo, c.Supplier, su.Name, c.PurchaseOrder, c.OrderDate, c.ExpectedDeliveryDate,
           (SELECT min(p.BookedInDate) FROM tblPALLET p JOIN tblCONSIGNMENT_DETAIL d ON d.ID = p.ConsignmentLine
            WHERE d.HeaderID = c.ID),
           g.Name, s.Display, s.ID, s.Code
    FROM tblCONSIGNMENT_HEADER c
    JOIN tblSUPPLIER su ON su.ID = c.Supplier
    JOIN tblSTATUS s ON s.ID = c.Status
    LEFT JOIN tblSUPPLIER g ON g.ID = c.Gang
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

CREATE FUNCTION rppsp_CONSIGNMENT_HEADER_Detail_Insert(OrderDate timestamp, ExpectedDate timestamp, Supplier uuid,
    Vehicle uuid, CreatedBy uuid, ModifiedBy uuid, PurchaseOrder text DEFAULT NULL,
    QA_DeleveryVehicleClean boolean DEFAULT false, QA_PackagingFreeOfContaminents boolean DEFAULT false,
    QA_PalletsIntact boolean DEFAULT false, OwnSupplier boolean DEFAULT false, Gang uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" numeric)
LANGUAGE sql AS $$
    INSERT INTO tblCONSIGNMENT_HEADER (OrderDate, ExpectedDeliveryDate, Supplier, Vehicle, Status, PurchaseOrder,
        OwnSupplier, Gang, QA_DeliveryVehicleClean, QA_PackagingFreeOfContaminents, QA_PalletsIntact, CreatedBy,
        ModifiedBy)
    VALUES ($1, $2, $3, $4,
        (SELECT s.ID FROM tblSTATUS s WHERE upper(s.Code) = 'NEW' AND upper(s.Type) = 'CONSIGNMENT'),
        $7, coalesce($11, false), $12, coalesce($8, false), coalesce($9, false), coalesce($10, false), $5, $6)
    RETURNING ID, ConsNo::numeric
$$;

CREATE FUNCTION rppsp_CONSIGNMENT_HEADER_Detail_Update(ID uuid, Status uuid, OrderDate timestamp,
    ExpectedDate timestamp, Supplier uuid, Vehicle uuid, CreatedBy uuid, ModifiedBy uuid, PurchaseOrder text DEFAULT NULL,
    QA_DeleveryVehicleClean boolean DEFAULT false, QA_PackagingFreeOfContaminents boolean DEFAULT false,
    QA_PalletsIntact boolean DEFAULT false, OwnSupplier boolean DEFAULT false, Gang uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblCONSIGNMENT_HEADER SET Status = $2, OrderDate = $3, ExpectedDeliveryDate = $4, Supplier = $5,
        Vehicle = $6, ModifiedBy = $8, PurchaseOrder = $9, QA_DeliveryVehicleClean = coalesce($10, false),
        QA_PackagingFreeOfContaminents = coalesce($11, false), QA_PalletsIntact = coalesce($12, false),
        OwnSupplier = coalesce($13, false), Gang = $14, ModifiedDate = now()
    WHERE ID = $1
    RETURNING ID
$$;

CREATE FUNCTION rppsp_CONSIGNMENT_HEADER_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblCONSIGNMENT_HEADER WHERE ID = $1
$$;

CREATE FUNCTION rppsp_CONSIGNMENT_IDByPONumber_Select(PONumber text, OrderDate timestamp)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    SELECT c.ID FROM tblCONSIGNMENT_HEADER c
    WHERE c.PurchaseOrder = $1 AND c.OrderDate::date = $2::date
    ORDER BY c.ConsNo
$$;

-- The consignment waste report (074_Reporting): each pallet received on the consignments listed
-- (a comma list of IDs, a trailing comma allowed), what of it went into production, what was
-- wasted there and what is left.
CREATE FUNCTION rppsp_REPORTING_Consignment_Waste_List(ConsignmentHeader text)
RETURNS TABLE ("Consignment" uuid, "Cons No" integer, "Pallet" integer, "Product Code" text, "Product" text,
               "Received" numeric, "Used" numeric, "Waste" numeric, "Remaining" numeric)
LANGUAGE sql AS $$
    SELECT c.ID, c.ConsNo, p.Number, pr.ProductCode, pr.Name, p.OriginalQuanity,
           coalesce((SELECT sum(u.Amount) FROM tblPRODUCTION_RAW_MATERIAL_USAGE u WHERE u.RawPallet = p.ID), 0),
           coalesce((SELECT sum(u.Wasteage) FROM tblPRODUCTION_RAW_MATERIAL_USAGE u WHERE u.RawPallet = p.ID), 0),
           p.CurrentQuantity
    FROM tblCONSIGNMENT_HEADER c
    JOIN tblCONSIGNMENT_DETAIL d ON d.HeaderID = c.ID
    JOIN tblPALLET p ON p.ConsignmentLine = d.ID
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    WHERE c.ID::text = ANY (string_to_array(lower($1), ','))
    ORDER BY c.ConsNo, p.Number
$$;
