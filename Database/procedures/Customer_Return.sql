-- DalviTra.Customer_Return: a customer's delivery notes (despatches) to one depot required within
-- the dates, the despatched pallets of a note that are still off stock, and a pallet taken back.

CREATE FUNCTION rppsp_CUSTOMER_RETURN_List_Select(Customer uuid, RequiredDate timestamp, RequiredDateTo timestamp,
    Depot uuid)
RETURNS TABLE ("ID" uuid, "Number" integer, "Required Date" timestamp)
LANGUAGE sql AS $$
    SELECT h.ID, h.Number, h.RequiredDate FROM tblDESPATCH_HEADER h
    WHERE h.Customer = $1 AND h.Depot = $4 AND h.RequiredDate BETWEEN $2 AND $3
    ORDER BY h.Number
$$;

-- ID is the delivery note (despatch).
CREATE FUNCTION rppsp_CUSTOMER_RETURN_PALLET_List_Select(ID uuid)
RETURNS TABLE ("Pallet" uuid, "Pallet Number" integer, "Product Name" text, "Despatched Qty" numeric,
               "Sales Order" integer, "Sales Order Comments" text)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, pr.Name, p.CurrentQuantity, o.Number, coalesce(o.Comments, '')
    FROM tblDESPATCH_PALLET dp
    JOIN tblDESPATCH_DETAIL d ON d.ID = dp.LineID
    JOIN tblDESPATCH_HEADER h ON h.ID = d.HeaderID
    JOIN tblSALES_ORDER_HEADER o ON o.ID = h.SalesOrder
    JOIN tblPALLET p ON p.ID = dp.Pallet
    JOIN tblSTATUS s ON s.ID = p.Status AND upper(s.Code) = 'OFFSTOCK'
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    WHERE h.ID = $1
    ORDER BY p.Number
$$;

-- ID is the pallet: it takes the status and quantity given; a customer return is recorded with
-- its reason. Returns the pallet's ID.
CREATE FUNCTION rppsp_CUSTOMER_RETURN_PALLET_Update(ID uuid, CustomerReturn boolean, CurrentQuantity numeric,
    Status uuid, LastModifiedBy uuid, Reason text)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblPALLET p SET Status = $4, CurrentQuantity = $3, LastModifiedBy = $5, LastModifiedDate = now()
    WHERE p.ID = $1;
    INSERT INTO tblCUSTOMER_RETURN (Pallet, Quantity, Reason, ReturnedBy)
    SELECT $1, $3, coalesce($6, ''), $5 WHERE $2;
    SELECT p.ID FROM tblPALLET p WHERE p.ID = $1;
$$;
