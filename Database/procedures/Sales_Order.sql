-- DalviTra.Sales_Order: one order header (the attachment is sent only when asked for), the orders
-- required between two dates (whole days) in the given statuses (a list of status IDs, each
-- followed by a comma), of a customer, depot, product or manifest when given and always the one
-- named by AlwaysInclude, and a new or changed header. A new order takes the status NEW. The
-- customer and depot keys are taken, not used.
CREATE FUNCTION rppsp_SALES_ORDER_Header_Select(ID uuid, DownloadAttachment boolean DEFAULT false)
RETURNS TABLE ("ID" uuid, "Number" integer, "Customer" uuid, "OrderDate" timestamp, "RequiredDate" timestamp,
               "Status" uuid, "EnteredBy" uuid, "EnteredDate" timestamp, "ModifiedBy" uuid, "ModifiedDate" timestamp,
               "Notes" text, "Depot" uuid, "CustomerRef" text, "MarketingOrg" uuid, "MarketingOrgPO" text,
               "Manifest" uuid, "Comments" text, "Has Attachment" boolean, "AttachmentName" text, "Attachment" bytea)
LANGUAGE sql AS $$
    SELECT h.ID, h.Number, h.Customer, h.OrderDate, h.RequiredDate, h.Status, h.EnteredBy, h.EnteredDate,
           h.ModifiedBy, h.ModifiedDate, h.Notes, h.Depot, h.CustomerRef, h.MarketingOrg, h.MarketingOrgPO,
           h.Manifest, h.Comments, h.Attachment IS NOT NULL, h.AttachmentName,
           CASE WHEN $2 THEN h.Attachment END
    FROM tblSALES_ORDER_HEADER h WHERE h.ID = $1
$$;

-- StatusID (the status code) comes first: 051's order list colours every cell from it, also while
-- its grid is still adding the columns.
CREATE FUNCTION rppsp_SALES_ORDER_Header_List_Select(DateFrom timestamp DEFAULT NULL, DateTo timestamp DEFAULT NULL,
    Customer uuid DEFAULT NULL, AlwaysInclude uuid DEFAULT NULL, CustomerEncryptionKey text DEFAULT NULL,
    DepotEncryptionKey text DEFAULT NULL, Status text DEFAULT NULL, Depot uuid DEFAULT NULL, Product uuid DEFAULT NULL,
    DeliveryDateFrom timestamp DEFAULT NULL, DeliveryDateTo timestamp DEFAULT NULL, Manifest uuid DEFAULT NULL)
RETURNS TABLE ("StatusID" text, "ID" uuid, "Number" integer, "Customer" uuid, "Customer Name" text, "Depot" uuid,
               "Depot Name" text, "Customer Ref" text, "Order Date" timestamp, "Required Date" timestamp,
               "RequiredDateAsString" text, "Status" text)
LANGUAGE sql AS $$
    SELECT s.Code, h.ID, h.Number, h.Customer, c.Name, h.Depot, d.Name, h.CustomerRef, h.OrderDate, h.RequiredDate,
           to_char(h.RequiredDate, 'DD/MM/YYYY'), s.Code
    FROM tblSALES_ORDER_HEADER h
    JOIN tblCUSTOMER c ON c.ID = h.Customer
    JOIN tblSTATUS s ON s.ID = h.Status
    LEFT JOIN tblCUSTOMER_DEPOT d ON d.ID = h.Depot
    WHERE h.ID = $4
       OR (($1 IS NULL OR h.RequiredDate >= $1::date) AND ($2 IS NULL OR h.RequiredDate < $2::date + 1)
           AND ($3 IS NULL OR h.Customer = $3)
           AND ($7 IS NULL OR h.Status::text = ANY (string_to_array(lower($7), ',')))
           AND ($8 IS NULL OR h.Depot = $8)
           AND ($9 IS NULL OR EXISTS (SELECT 1 FROM tblSALES_ORDER_DETAIL l WHERE l.Header = h.ID AND l.Product = $9))
           AND ($10 IS NULL OR h.RequiredDate >= $10::date) AND ($11 IS NULL OR h.RequiredDate < $11::date + 1)
           AND ($12 IS NULL OR h.Manifest = $12))
    ORDER BY h.RequiredDate, h.Number
$$;

CREATE FUNCTION rppsp_SALES_ORDER_HEADER_Insert(Depot uuid, Customer uuid, OrderDate timestamp, RequiredDate timestamp,
    ModifiedBy uuid, MarketingOrg uuid DEFAULT NULL, MarketingOrgPO text DEFAULT NULL, Notes text DEFAULT NULL,
    CustomerRef text DEFAULT NULL, Comments text DEFAULT NULL, Attachment bytea DEFAULT NULL,
    AttachmentName text DEFAULT NULL, HaulierManifest uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "Status" uuid)
LANGUAGE sql AS $$
    INSERT INTO tblSALES_ORDER_HEADER (Depot, Customer, OrderDate, RequiredDate, Status, MarketingOrg, MarketingOrgPO,
                                       Notes, CustomerRef, Comments, Attachment, AttachmentName, Manifest,
                                       EnteredBy, ModifiedBy)
    SELECT $1, $2, $3, $4, s.ID, $6, $7, coalesce($8, ''), coalesce($9, ''), $10, $11, $12, $13, $5, $5
    FROM tblSTATUS s WHERE upper(s.Type) = 'SALESORDER' AND upper(s.Code) = 'NEW'
    RETURNING ID, Number, Status
$$;

-- The attachment is replaced only when SaveAttachment is set.
CREATE FUNCTION rppsp_SALES_ORDER_HEADER_Update(ID uuid, Status uuid, SaveAttachment boolean, OrderDate timestamp,
    RequiredDate timestamp, ModifiedBy uuid, Notes text DEFAULT NULL, CustomerRef text DEFAULT NULL,
    Comments text DEFAULT NULL, Attachment bytea DEFAULT NULL, AttachmentName text DEFAULT NULL,
    HaulierManifest uuid DEFAULT NULL)
RETURNS void LANGUAGE sql AS $$
    UPDATE tblSALES_ORDER_HEADER h
    SET Status = $2, OrderDate = $4, RequiredDate = $5, ModifiedBy = $6, ModifiedDate = now(),
        Notes = coalesce($7, ''), CustomerRef = coalesce($8, ''), Comments = $9, Manifest = $12,
        Attachment = CASE WHEN $3 THEN $10 ELSE h.Attachment END,
        AttachmentName = CASE WHEN $3 THEN $11 ELSE h.AttachmentName END
    WHERE h.ID = $1
$$;

-- The order a marketing organisation knows by its own order number (065_ImportExportData's import).
CREATE FUNCTION rppsp_SALES_ORDER_Header_Search_ID_Select(MarketingOrg uuid, MarketingOrgPO text)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    SELECT h.ID FROM tblSALES_ORDER_HEADER h WHERE h.MarketingOrg = $1 AND h.MarketingOrgPO = $2
$$;
