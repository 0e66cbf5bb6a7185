-- DalviTra.Product_Specification_Header: the specifications of a group (only the enabled ones
-- when EnabledOnly), one specification, and its insert and update.
CREATE FUNCTION rppsp_PRODUCT_SPECIFICATION_Header_List_Select(ProductGroup uuid, EnabledOnly boolean)
RETURNS TABLE ("ID" uuid, "Number" integer, "Reference" text, "Customer" text, "Valid From" timestamp,
               "Valid To" timestamp, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT s.ID, s.Number, s.Reference, coalesce(c.Name, 'Any Customer'), s.ValidFrom, s.ValidTo, s.Enabled
    FROM tblPRODUCT_SPECIFICATION_HEADER s LEFT JOIN tblCUSTOMER c ON c.ID = s.Customer
    WHERE s.ProductGroup = $1 AND (s.Enabled OR NOT $2)
    ORDER BY s.Number
$$;

-- The attachment's bytes are returned only when DownloadAttachment.
CREATE FUNCTION rppsp_PRODUCT_SPECIFICATION_Header_Select(ID uuid, DownloadAttachment boolean DEFAULT false)
RETURNS TABLE ("ID" uuid, "Number" integer, "Customer" uuid, "ProductGroup" uuid, "Reference" text,
               "ValidFrom" timestamp, "ValidTo" timestamp, "LastModified" timestamp, "LastModifiedBy" uuid,
               "Image" bytea, "Enabled" boolean, "Has Attachment" boolean, "AttachmentName" text, "Attachment" bytea)
LANGUAGE sql AS $$
    SELECT s.ID, s.Number, s.Customer, s.ProductGroup, s.Reference, s.ValidFrom, s.ValidTo, s.LastModified,
           s.LastModifiedBy, s.Image, s.Enabled, s.Attachment IS NOT NULL, s.AttachmentName,
           CASE WHEN $2 THEN s.Attachment END
    FROM tblPRODUCT_SPECIFICATION_HEADER s WHERE s.ID = $1
$$;

CREATE FUNCTION rppsp_PRODUCT_SPECIFICATION_Header_Insert(ProductGroup uuid, Reference text, ValidFrom timestamp,
    ValidTo timestamp, LastModifiedBy uuid, Enabled boolean, Customer uuid, Image bytea, Attachment bytea,
    AttachmentName text)
RETURNS TABLE ("ID" uuid, "Number" integer)
LANGUAGE sql AS $$
    INSERT INTO tblPRODUCT_SPECIFICATION_HEADER (ProductGroup, Reference, ValidFrom, ValidTo, LastModifiedBy,
        Enabled, Customer, Image, Attachment, AttachmentName)
    VALUES ($1, $2, $3, $4, $5, $6, $7, $8, $9, $10)
    RETURNING ID, Number
$$;

-- The stored attachment and its name are kept unless SaveAttachment.
CREATE FUNCTION rppsp_PRODUCT_SPECIFICATION_Header_Update(ID uuid, SaveAttachment boolean, ProductGroup uuid,
    Reference text, ValidFrom timestamp, ValidTo timestamp, LastModifiedBy uuid, Enabled boolean, Customer uuid,
    Image bytea, Attachment bytea, AttachmentName text)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblPRODUCT_SPECIFICATION_HEADER s SET ProductGroup = $3, Reference = $4, ValidFrom = $5, ValidTo = $6,
        LastModifiedBy = $7, Enabled = $8, Customer = $9, Image = $10,
        Attachment = CASE WHEN $2 THEN $11 ELSE s.Attachment END,
        AttachmentName = CASE WHEN $2 THEN $12 ELSE s.AttachmentName END,
        LastModified = now()
    WHERE s.ID = $1 RETURNING s.ID
$$;
