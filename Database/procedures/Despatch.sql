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

-- The despatches required between two dates (whole days) in the given statuses (status IDs joined
-- by commas), of a customer, manifest or sales order when given, and always the one named by
-- AlwaysInclude (075 lists a sales order's despatches to cancel them with it; 051 lists them by
-- status and date, by manifest, and a customer's new ones for pre-despatch). The keys are taken,
-- not used.
CREATE FUNCTION rppsp_DESPATCH_HEADER_List_Select(DateFrom timestamp DEFAULT NULL, DateTo timestamp DEFAULT NULL,
    Status text DEFAULT NULL, AlwaysInclude uuid DEFAULT NULL, Manifest uuid DEFAULT NULL, Customer uuid DEFAULT NULL,
    SalesOrder uuid DEFAULT NULL, CustomerEncryptionKey text DEFAULT NULL, DepotEncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "Customer" text, "Depot Name" text, "Required Date" timestamp,
               "Sales Order" integer, "Manifest" integer, "Vehicle Reg" text, "Status" text, "StatusCode" text,
               "Despatched Date" timestamp)
LANGUAGE sql AS $$
    SELECT h.ID, h.Number, c.Name, d.Name, h.RequiredDate, o.Number, m.ManifestNumber, h.VehicleReg, s.Display, s.Code,
           h.DespatchedDate
    FROM tblDESPATCH_HEADER h
    JOIN tblCUSTOMER c ON c.ID = h.Customer
    JOIN tblSTATUS s ON s.ID = h.Status
    JOIN tblSALES_ORDER_HEADER o ON o.ID = h.SalesOrder
    LEFT JOIN tblCUSTOMER_DEPOT d ON d.ID = h.Depot
    LEFT JOIN tblHAULIER_MANIFEST m ON m.ID = h.Manifest
    WHERE h.ID = $4
       OR (($1 IS NULL OR h.RequiredDate >= $1::date) AND ($2 IS NULL OR h.RequiredDate < $2::date + 1)
           AND ($3 IS NULL OR h.Status::text = ANY (string_to_array(lower($3), ',')))
           AND ($5 IS NULL OR h.Manifest = $5) AND ($6 IS NULL OR h.Customer = $6) AND ($7 IS NULL OR h.SalesOrder = $7))
    ORDER BY h.Number
$$;

-- A new despatch (from its sales order): status NEW; returns its ID.
CREATE FUNCTION rppsp_DESPATCH_HEADER_Detail_Insert(Customer uuid, Depot uuid, RequiredDate timestamp, SalesOrder uuid,
    Haulier uuid, VehicleReg text, Trailer text, HaulageCharge numeric, KeysOnHook boolean, UnitPresent boolean,
    TrailerClean boolean, TrailerTemperatureFront numeric, TrailerTemperatureMiddle numeric,
    TrailerTemperatureBack numeric, LastModifiedBy uuid, TrailerTemperatureSet boolean, TrailerTemperature numeric,
    Comments text, Manifest uuid, DespatchedBy uuid, TimeLoaded timestamp, DespatchedDate timestamp)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblDESPATCH_HEADER (Customer, Depot, RequiredDate, SalesOrder, Status, Haulier, VehicleReg, Trailer,
        HaulageCharge, KeysOnHook, UnitPresent, TrailerClean, TrailerTemperatureFront, TrailerTemperatureMiddle,
        TrailerTemperatureBack, LastModifiedBy, TrailerTemperatureSet, TrailerTemperature, Comments, Manifest,
        DespatchedBy, TimeLoaded, DespatchedDate)
    VALUES ($1, $2, $3, $4,
        (SELECT s.ID FROM tblSTATUS s WHERE upper(s.Code) = 'NEW' AND upper(s.Type) = 'DESPATCH'),
        nullif($5, '00000000-0000-0000-0000-000000000000'), coalesce($6, ''), coalesce($7, ''), $8, $9, $10, $11, $12,
        $13, $14, $15, $16, $17, $18, $19, $20, $21, $22)
    RETURNING ID
$$;

-- A despatch's header saved again (its status, manifest, haulier, checks and dates); returns its ID.
CREATE FUNCTION rppsp_DESPATCH_HEADER_Detail_Update(ID uuid, Status uuid, Customer uuid, Depot uuid,
    RequiredDate timestamp, SalesOrder uuid, Haulier uuid, VehicleReg text, Trailer text, HaulageCharge numeric,
    KeysOnHook boolean, UnitPresent boolean, TrailerClean boolean, TrailerTemperatureFront numeric,
    TrailerTemperatureMiddle numeric, TrailerTemperatureBack numeric, LastModifiedBy uuid,
    TrailerTemperatureSet boolean, TrailerTemperature numeric, Comments text, Manifest uuid, DespatchedBy uuid,
    TimeLoaded timestamp, DespatchedDate timestamp)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblDESPATCH_HEADER h SET Status = $2, Customer = $3, Depot = $4, RequiredDate = $5, SalesOrder = $6,
        Haulier = nullif($7, '00000000-0000-0000-0000-000000000000'), VehicleReg = coalesce($8, ''),
        Trailer = coalesce($9, ''), HaulageCharge = $10, KeysOnHook = $11, UnitPresent = $12, TrailerClean = $13,
        TrailerTemperatureFront = $14, TrailerTemperatureMiddle = $15, TrailerTemperatureBack = $16,
        LastModifiedBy = $17, TrailerTemperatureSet = $18, TrailerTemperature = $19, Comments = $20, Manifest = $21,
        DespatchedBy = $22, TimeLoaded = coalesce($23, h.TimeLoaded), DespatchedDate = $24, LastModified = now()
    WHERE h.ID = $1
    RETURNING h.ID
$$;

CREATE FUNCTION rppsp_DESPATCH_HEADER_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblDESPATCH_HEADER h WHERE h.ID = $1
$$;

-- A line in the despatch's log (the reason for an undespatch).
CREATE FUNCTION rppsp_Despatch_Log_Insert(Despatch uuid, Message text, LastModifiedBy uuid, LogDate timestamp)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblDESPATCH_LOG (Despatch, Message, LastModifiedBy, LogDate) VALUES ($1, $2, $3, $4) RETURNING ID
$$;

-- The accounts export (008) marks a despatch whose XML file it has written; returns its ID.
CREATE FUNCTION rppsp_DESPATCH_HEADER_XMLEXPORT_Update(ID uuid, XMLExported boolean)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblDESPATCH_HEADER h SET XMLExported = $2 WHERE h.ID = $1 RETURNING h.ID
$$;

-- The despatches sent out (despatched) on a marketing organisation's sales orders whose XML has not
-- yet been written for it (065_ImportExportData), and marking one as written.
CREATE FUNCTION rppsp_DESPATCH_Header_NotExported_List_Select(MarketingOrg uuid)
RETURNS TABLE ("ID" uuid, "Number" integer)
LANGUAGE sql AS $$
    SELECT h.ID, h.Number FROM tblDESPATCH_HEADER h JOIN tblSALES_ORDER_HEADER s ON s.ID = h.SalesOrder
    WHERE s.MarketingOrg = $1 AND h.DespatchedDate IS NOT NULL AND h.MarketingOrgExported IS NULL
    ORDER BY h.Number
$$;

CREATE FUNCTION rppsp_DESPATCH_HEADER_XMLEXPORTDATA_Update(ID uuid)
RETURNS void LANGUAGE sql AS $$
    UPDATE tblDESPATCH_HEADER h SET MarketingOrgExported = now() WHERE h.ID = $1
$$;
