-- DalviTra.Despatch, in its plainest form: one despatch by number, ID or sales order. The data
-- layer reads the manifest, haulier and despatcher as Guids, so one not yet set is the empty Guid.
CREATE FUNCTION rppsp_DESPATCH_HEADER_Detail_Select(Number integer DEFAULT NULL, ID uuid DEFAULT NULL,
    SalesOrder uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "Manifest" uuid, "Customer" uuid, "Depot" uuid, "SalesOrder" uuid,
               "Required Date" timestamp, "Status" uuid, "DespatchedBy" uuid, "Haulier" uuid, "Vehicle Reg" text,
               "Trailer" text, "Haulage Charge" numeric, "LastModified" timestamp, "LastModifiedBy" uuid,
               "Comments" text, "Keys On Hook" boolean, "Unit Present" boolean, "Trailer Clean" boolean,
               "Trailer Temperature Front" numeric, "Trailer Temperature Middle" numeric,
               "Trailer Temperature Back" numeric, "Trailer Temperature Set" boolean,
               "Trailer Temperature Set To" numeric, "Time Loaded" timestamp, "Despatched Date" timestamp,
               "PalletCount" integer)
LANGUAGE sql AS $$
    SELECT h.ID, h.Number, coalesce(h.Manifest, '00000000-0000-0000-0000-000000000000'), h.Customer, h.Depot,
           h.SalesOrder, h.RequiredDate, h.Status, coalesce(h.DespatchedBy, '00000000-0000-0000-0000-000000000000'),
           coalesce(h.Haulier, '00000000-0000-0000-0000-000000000000'), h.VehicleReg, h.Trailer, h.HaulageCharge,
           h.LastModified, h.LastModifiedBy, h.Comments, h.KeysOnHook, h.UnitPresent, h.TrailerClean,
           h.TrailerTemperatureFront, h.TrailerTemperatureMiddle, h.TrailerTemperatureBack, h.TrailerTemperatureSet,
           h.TrailerTemperature, h.TimeLoaded, h.DespatchedDate,
           (SELECT count(*)::integer FROM tblDESPATCH_PALLET p JOIN tblDESPATCH_DETAIL d ON d.ID = p.LineID
            WHERE d.HeaderID = h.ID)
    FROM tblDESPATCH_HEADER h
    WHERE ($1 IS NOT NULL OR $2 IS NOT NULL OR $3 IS NOT NULL)
      AND ($1 IS NULL OR h.Number = $1) AND ($2 IS NULL OR h.ID = $2) AND ($3 IS NULL OR h.SalesOrder = $3)
    ORDER BY h.Number
$$;

-- The despatches required between two dates (whole days) in the given statuses (a list of status
-- IDs, each followed by a comma), of a customer, manifest or sales order when given, and always
-- the one named by AlwaysInclude (075 lists a sales order's despatches to cancel them with it).
-- The keys are taken, not used.
CREATE FUNCTION rppsp_DESPATCH_HEADER_List_Select(DateFrom timestamp DEFAULT NULL, DateTo timestamp DEFAULT NULL,
    Status text DEFAULT NULL, AlwaysInclude uuid DEFAULT NULL, Manifest uuid DEFAULT NULL, Customer uuid DEFAULT NULL,
    SalesOrder uuid DEFAULT NULL, CustomerEncryptionKey text DEFAULT NULL, DepotEncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "Customer" text, "Required Date" timestamp, "Status" text)
LANGUAGE sql AS $$
    SELECT h.ID, h.Number, c.Name, h.RequiredDate, s.Display
    FROM tblDESPATCH_HEADER h
    JOIN tblCUSTOMER c ON c.ID = h.Customer
    JOIN tblSTATUS s ON s.ID = h.Status
    WHERE h.ID = $4
       OR (($1 IS NULL OR h.RequiredDate >= $1::date) AND ($2 IS NULL OR h.RequiredDate < $2::date + 1)
           AND ($3 IS NULL OR h.Status::text = ANY (string_to_array(lower($3), ',')))
           AND ($5 IS NULL OR h.Manifest = $5) AND ($6 IS NULL OR h.Customer = $6) AND ($7 IS NULL OR h.SalesOrder = $7))
    ORDER BY h.Number
$$;
