-- DalviTra.Despatch_Export: the despatches required between two dates (whole days) as the accounts
-- export (008) lists them, with whether their XML file has been written. The key is taken, not used.
CREATE FUNCTION rppsp_DESPATCH_HEADER_EXPORT_List_Select(DateFrom timestamp, DateTo timestamp,
    CustomerEncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Exported" boolean, "StatusCode" text, "Number" integer, "Customer Name" text,
               "Depot Name" text, "Sales Order" integer, "Required Date" timestamp, "Status" text,
               "Despatched Date" timestamp, "Haulier" text, "Vehicle Reg" text, "Trailer" text,
               "Haulage Charge" numeric)
LANGUAGE sql AS $$
    SELECT h.ID, h.XMLExported, s.Code, h.Number, c.Name, d.Name, o.Number, h.RequiredDate, s.Display,
           h.DespatchedDate, hl.Name, h.VehicleReg, h.Trailer, h.HaulageCharge
    FROM tblDESPATCH_HEADER h
    JOIN tblCUSTOMER c ON c.ID = h.Customer
    JOIN tblSTATUS s ON s.ID = h.Status
    LEFT JOIN tblSALES_ORDER_HEADER o ON o.ID = h.SalesOrder
    LEFT JOIN tblCUSTOMER_DEPOT d ON d.ID = h.Depot
    LEFT JOIN tblSUPPLIER hl ON hl.ID = h.Haulier
    WHERE h.RequiredDate >= $1::date AND h.RequiredDate < $2::date + 1
    ORDER BY h.Number
$$;
