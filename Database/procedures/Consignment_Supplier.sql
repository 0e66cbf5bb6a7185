-- DalviTra.Consignment_Supplier: the pallets received on a consignment's lines (with their status
-- code, parent pallet, variety and origin), and a change of the consignment's supplier.
CREATE FUNCTION rppsp_CONSIGNMENT_SUPPLIER_PALLET_List_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Number" integer, "Product" text, "Quantity" numeric, "Booked In" timestamp,
               "Status" text, "StatusCode" text, "ParentPallet" uuid, "Variety" uuid, "Country" uuid, "Region" uuid)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, pr.Name, p.CurrentQuantity, p.BookedInDate, s.Display, s.Code, p.ParentPallet, p.Variety,
           p.Country, p.Region
    FROM tblPALLET p
    JOIN tblCONSIGNMENT_DETAIL d ON d.ID = p.ConsignmentLine
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    LEFT JOIN tblSTATUS s ON s.ID = p.Status
    WHERE d.HeaderID = $1
    ORDER BY p.Number
$$;

CREATE FUNCTION rppsp_CONSIGNMENT_SUPPLIER_Update(ID uuid, Supplier uuid, LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblCONSIGNMENT_HEADER SET Supplier = $2, ModifiedBy = $3, ModifiedDate = now() WHERE ID = $1
    RETURNING ID
$$;
