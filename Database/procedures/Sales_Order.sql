-- DalviTra.Sales_Order, in its plainest form: one order header; the attachment is sent only when
-- asked for.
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
