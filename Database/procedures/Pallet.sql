-- DalviTra.Pallet: one pallet by ID or number, a new or changed pallet, the on-stock lists, its
-- history entries and the pallets of a product.

CREATE FUNCTION rppsp_PALLET_Detail_Select(ID uuid DEFAULT NULL, Number integer DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "Product" uuid, "OriginalQuanity" numeric, "CurrentQuantity" numeric,
               "UsedQuantity" numeric, "CreatedDate" timestamp, "LastModifiedBy" uuid, "LastModifiedDate" timestamp,
               "Status" uuid, "QAStatus" uuid, "DaysBetweenQACheck" integer, "WrittenOff" boolean, "SecondClass" boolean,
               "AvgTrayWeight" numeric, "PackedOutAvgWeight" numeric, "PackedOutUnits" numeric, "PackedOutTotalWeight" numeric,
               "Comments" text, "QAStatusOverride" boolean, "CurrentGrossWeight" numeric, "CurrentNetWeight" numeric,
               "OriginalGrossWeight" numeric, "OriginalNetWeight" numeric, "ConsignmentHeader" uuid, "ConsignmentLine" uuid,
               "Production" uuid, "ParentPallet" uuid, "BookedInDate" timestamp, "ColdStore" uuid, "ProductionLine" uuid,
               "LastQACheck" timestamp, "NextQACheck" timestamp, "QACheck" uuid, "ExtendedDestination" uuid,
               "SupplierDeliveryNote" text, "Lot" uuid, "Variety" uuid, "Country" uuid, "Region" uuid, "CreatedUnits" numeric,
               "CreatedUnitsInTray" numeric, "HarvestDate" timestamp, "Temperature" numeric, "Humidity" numeric,
               "AverageTemperature" numeric, "DepotDate" timestamp, "MinimumDepotDate" timestamp, "MaximumDepotDate" timestamp,
               "OriginalQAStatus" uuid)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, p.Product, p.OriginalQuanity, p.CurrentQuantity, p.UsedQuantity, p.CreatedDate,
           p.LastModifiedBy, p.LastModifiedDate, p.Status, p.QAStatus, p.DaysBetweenQACheck, p.WrittenOff, p.SecondClass,
           p.AvgTrayWeight, p.PackedOutAvgWeight, p.PackedOutUnits, p.PackedOutTotalWeight, p.Comments, p.QAStatusOverride,
           p.CurrentGrossWeight, p.CurrentNetWeight, p.OriginalGrossWeight, p.OriginalNetWeight, p.ConsignmentHeader,
           p.ConsignmentLine, p.Production, p.ParentPallet, p.BookedInDate, p.ColdStore, p.ProductionLine, p.LastQACheck,
           p.NextQACheck, p.QACheck, p.ExtendedDestination, p.SupplierDeliveryNote, p.Lot, p.Variety, p.Country, p.Region,
           p.CreatedUnits, p.CreatedUnitsInTray, p.HarvestDate, p.Temperature, p.Humidity, p.AverageTemperature,
           p.DepotDate, p.MinimumDepotDate, p.MaximumDepotDate, p.OriginalQAStatus
    FROM tblPALLET p WHERE p.ID = $1 OR p.Number = $2
$$;

-- A new pallet takes the next number; with no status given it is on stock. Returns its ID and number.
CREATE FUNCTION rppsp_PALLET_Detail_Insert(Product uuid, OriginalQuanity numeric, OriginalGrossWeight numeric,
    OriginalNetWeight numeric, SupplierDeliveryNote text, Lot uuid, CreatedDate timestamp, ProductionLine uuid,
    DefaultColdStore uuid, Comments text, CurrentQuantity numeric, CurrentGrossWeight numeric, CurrentNetWeight numeric,
    LastModifiedBy uuid, DaysBetweenQACheck integer, SecondClass boolean, AvgTrayWeight numeric, QAStatus uuid,
    Variety uuid, Country uuid, Region uuid, HarvestDate timestamp,
    ConsignmentHeader uuid DEFAULT NULL, ConsignmentLine uuid DEFAULT NULL, Production uuid DEFAULT NULL,
    ParentPallet uuid DEFAULT NULL, Status uuid DEFAULT NULL, ExtendedDestination uuid DEFAULT NULL,
    BookedInDate timestamp DEFAULT NULL, NextQACheck timestamp DEFAULT NULL, LastQACheck timestamp DEFAULT NULL,
    QACheck uuid DEFAULT NULL, DepotDate timestamp DEFAULT NULL, MinimumDepotDate timestamp DEFAULT NULL,
    MaximumDepotDate timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer)
LANGUAGE sql AS $$
    INSERT INTO tblPALLET (Product, OriginalQuanity, OriginalGrossWeight, OriginalNetWeight, SupplierDeliveryNote, Lot,
        CreatedDate, ProductionLine, ColdStore, Comments, CurrentQuantity, CurrentGrossWeight, CurrentNetWeight,
        LastModifiedBy, DaysBetweenQACheck, SecondClass, AvgTrayWeight, QAStatus, OriginalQAStatus, Variety, Country,
        Region, HarvestDate, ConsignmentHeader, ConsignmentLine, Production, ParentPallet, Status, ExtendedDestination,
        BookedInDate, NextQACheck, LastQACheck, QACheck, DepotDate, MinimumDepotDate, MaximumDepotDate)
    VALUES ($1, $2, $3, $4, coalesce($5, ''), $6, coalesce($7, now()), $8, $9, coalesce($10, ''), $11, $12, $13, $14,
        $15, $16, $17, $18, $18, $19, $20, $21, $22, $23, $24, $25, $26,
        coalesce($27, (SELECT s.ID FROM tblSTATUS s WHERE upper(s.Type) = 'PALLET' AND upper(s.Code) = 'ONSTOCK')),
        $28, $29, $30, $31, $32, $33, $34, $35)
    RETURNING ID, Number
$$;

-- An override of the original quantity sets it to the current one; extending a pallet adds what
-- its current quantity grew by. Values the data layer leaves out (sent only when set) keep theirs,
-- but for the QA check link: left out, the pallet has none (an invalidated check unlinks it).
CREATE FUNCTION rppsp_PALLET_Detail_Update(ID uuid, OriginalQuantityOverride boolean, WrittenOff boolean,
    PackedOutAvgWeight numeric, PackedOutUnitCount numeric, PackedOutTotalWeight numeric, ExtendingPallet boolean,
    Product uuid, QAStatusOverride boolean, ProductionLine uuid, ColdStore uuid, Lot uuid, Comments text,
    CurrentQuantity numeric, CurrentGrossWeight numeric, CurrentNetWeight numeric, LastModifiedBy uuid,
    DaysBetweenQACheck integer, SecondClass boolean, AvgTrayWeight numeric, QAStatus uuid, Variety uuid, Country uuid,
    Region uuid, HarvestDate timestamp, OriginalQAStatus uuid DEFAULT NULL, Status uuid DEFAULT NULL,
    ExtendedDestination uuid DEFAULT NULL, BookedInDate timestamp DEFAULT NULL, NextQACheck timestamp DEFAULT NULL,
    LastQACheck timestamp DEFAULT NULL, QACheck uuid DEFAULT NULL, DepotDate timestamp DEFAULT NULL,
    MinimumDepotDate timestamp DEFAULT NULL, MaximumDepotDate timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer)
LANGUAGE sql AS $$
    UPDATE tblPALLET p SET
        OriginalQuanity = CASE WHEN $2 THEN $14
                               WHEN $7 THEN p.OriginalQuanity + greatest($14 - p.CurrentQuantity, 0)
                               ELSE p.OriginalQuanity END,
        WrittenOff = $3, PackedOutAvgWeight = $4, PackedOutUnits = $5, PackedOutTotalWeight = $6, Product = $8,
        QAStatusOverride = $9, ProductionLine = $10, ColdStore = $11, Lot = $12, Comments = coalesce($13, ''),
        CurrentQuantity = $14, CurrentGrossWeight = $15, CurrentNetWeight = $16, LastModifiedBy = $17,
        DaysBetweenQACheck = $18, SecondClass = $19, AvgTrayWeight = $20, QAStatus = $21, Variety = $22, Country = $23,
        Region = $24, HarvestDate = $25, OriginalQAStatus = coalesce($26, p.OriginalQAStatus),
        Status = coalesce($27, p.Status), ExtendedDestination = coalesce($28, p.ExtendedDestination),
        BookedInDate = coalesce($29, p.BookedInDate), NextQACheck = coalesce($30, p.NextQACheck),
        LastQACheck = coalesce($31, p.LastQACheck), QACheck = $32,
        DepotDate = coalesce($33, p.DepotDate), MinimumDepotDate = coalesce($34, p.MinimumDepotDate),
        MaximumDepotDate = coalesce($35, p.MaximumDepotDate), LastModifiedDate = now()
    WHERE p.ID = $1
    RETURNING p.ID, p.Number
$$;

-- The pallets in one status (all with none), narrowed by product, consignment line, production
-- order and consignment lot when given. Batch is taken and not used: a pallet holds no batch.
CREATE FUNCTION rppsp_PALLET_List_Select(Product uuid, ConsignmentLine uuid, Production uuid, Status uuid,
    ConsignmentLot uuid, Batch uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "Product" text, "OriginalQuanity" numeric, "CurrentQuantity" numeric,
               "UsedQuantity" numeric, "Status" text, "QA Status" text, "Cold Store" text, "BookedInDate" timestamp,
               "Created" timestamp, "Depot Date" timestamp, "Min Depot Date" timestamp, "Max Depot Date" timestamp)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, pr.Name, p.OriginalQuanity, p.CurrentQuantity, p.UsedQuantity, s.Display, q.Display, c.Name,
           p.BookedInDate, p.CreatedDate, p.DepotDate, p.MinimumDepotDate, p.MaximumDepotDate
    FROM tblPALLET p
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    LEFT JOIN tblSTATUS s ON s.ID = p.Status
    LEFT JOIN tblSTATUS q ON q.ID = p.QAStatus
    LEFT JOIN tblCOLDSTORE_HEADER c ON c.ID = p.ColdStore
    WHERE ($1 IS NULL OR p.Product = $1) AND ($2 IS NULL OR p.ConsignmentLine = $2)
      AND ($3 IS NULL OR p.Production = $3) AND ($4 IS NULL OR p.Status = $4) AND ($5 IS NULL OR p.Lot = $5)
    ORDER BY p.Number
$$;

CREATE FUNCTION rppsp_PALLET_History_Detail_Insert(Pallet uuid, PalletNumber integer, Qty numeric, Task text,
    Notes text, EnteredBy uuid, SensorLocationOverride text, ColdStore uuid, ProductionLine uuid)
RETURNS void LANGUAGE sql AS $$
    INSERT INTO tblPALLET_HISTORY (Pallet, PalletNumber, Qty, Task, Notes, EnteredBy, SensorLocationOverride, ColdStore,
        ProductionLine)
    VALUES ($1, $2, $3, coalesce($4, ''), coalesce($5, ''), $6, $7, $8, $9)
$$;

-- The pallets of a product (059: a product's unit fields are locked once it has pallets).
CREATE FUNCTION rppsp_PRODUCT_PALLETS_List_Select(Product uuid)
RETURNS TABLE ("ID" uuid, "Number" integer, "Created" timestamp)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, p.CreatedDate FROM tblPALLET p WHERE p.Product = $1 ORDER BY p.CreatedDate
$$;

-- A pallet's history, newest first, with the name of who entered each entry (016: a booked in
-- date is adjusted once only). The key is taken, not used.
CREATE FUNCTION rppsp_PALLET_History_List_Select(Pallet uuid, EncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Date" timestamp, "Pallet Number" integer, "Qty" numeric, "Task" text, "Notes" text,
               "Entered By" text)
LANGUAGE sql AS $$
    SELECT h.ID, h.EnteredDate, h.PalletNumber, h.Qty, h.Task, h.Notes, coalesce(u.Name, '')
    FROM tblPALLET_HISTORY h LEFT JOIN tblUSERS u ON u.ID = h.EnteredBy
    WHERE h.Pallet = $1
    ORDER BY h.EnteredDate DESC
$$;

-- The pallets made on a production order (046: the pallets of the order being traced; 043: the
-- order's pallets listed for editing their quantities, locked when off stock or changed).
CREATE FUNCTION rppsp_PALLET_PRODUCTION_ORDER_List_Select(Production uuid)
RETURNS TABLE ("ID" uuid, "Number" integer, "Product" text, "Quantity" numeric, "Status" text, "Created" timestamp,
               "CurrentQuantity" numeric, "OriginalQuanity" numeric, "Status Code" text)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, pr.Name, p.OriginalQuanity, s.Display, p.CreatedDate, p.CurrentQuantity, p.OriginalQuanity,
           s.Code
    FROM tblPALLET p JOIN tblPRODUCT pr ON pr.ID = p.Product LEFT JOIN tblSTATUS s ON s.ID = p.Status
    WHERE p.Production = $1
    ORDER BY p.Number
$$;

-- A pallet's last temperature and humidity (Pallet.CurrentEnvriomentalData, called as a table
-- function from the data layer's SQL text): no row when none is held. The sensor location
-- override is taken, not used.
CREATE FUNCTION rppfn_PalletEnvriomentalData(Pallet uuid, SensorLocationOverride text)
RETURNS TABLE ("Temperature" numeric, "Humidity" numeric)
LANGUAGE sql AS $$
    SELECT p.Temperature, p.Humidity FROM tblPALLET p
    WHERE p.ID = $1 AND (p.Temperature IS NOT NULL OR p.Humidity IS NOT NULL)
$$;

-- The pallets whose QA result is a check (067: a check invalidated or reviewed passes to them).
CREATE FUNCTION rppsp_QA_PRODUCT_CHECK_PALLETS_List_Select(QACheck uuid)
RETURNS TABLE ("ID" uuid, "Number" integer)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number FROM tblPALLET p WHERE p.QACheck = $1 ORDER BY p.Number
$$;

-- The pallets split off a pallet (its children), for the costing run (048_CostingRun).
CREATE FUNCTION rppsp_PALLET_Children_List_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Number" integer, "OriginalQuanity" numeric, "CurrentQuantity" numeric)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, p.OriginalQuanity, p.CurrentQuantity FROM tblPALLET p WHERE p.ParentPallet = $1 ORDER BY p.Number
$$;

-- The on-stock pallet of a product with the earliest depot date that is still valid: not before
-- the date given (a despatch's required date), nor before the minimum depot date given (051:
-- pre-despatch asks before a newer pallet is chosen over it).
CREATE FUNCTION rppsp_PALLET_OldestPallet_DepotDate(Product uuid, MinDepotDate timestamp, DepotDate timestamp)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    SELECT p.ID FROM tblPALLET p JOIN tblSTATUS s ON s.ID = p.Status AND upper(s.Code) = 'ONSTOCK'
    WHERE p.Product = $1 AND p.ProductionLine IS NULL AND p.DepotDate IS NOT NULL
      AND ($3 IS NULL OR p.DepotDate >= $3) AND ($2 IS NULL OR p.DepotDate >= $2)
    ORDER BY p.DepotDate, p.Number
    LIMIT 1
$$;
