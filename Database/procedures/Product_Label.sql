-- DalviTra.Product_Label: label assignments (tblPRODUCT_LABEL). The list gives the enabled or the
-- disabled ones, narrowed to a product and/or customer when given; the users' key is taken and not
-- used.
CREATE FUNCTION rppsp_PRODUCT_LABEL_LIST_Select(Enabled boolean, EncryptionKey text DEFAULT NULL,
                                                Product uuid DEFAULT NULL, Customer uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Label" text, "Customer" text, "Product Group" text, "Product" text,
               "Bar Code" text, "Use From" date, "Use To" date, "P+ Required" boolean, "Standard P+" integer,
               "Temp P+" integer, "Temp P+ From" date, "Temp P+ To" date, "Enabled" boolean,
               "Last Modified" timestamp, "Last Modified By" text)
LANGUAGE sql AS $$
    SELECT l.ID, lp.Name, coalesce(c.Name, 'NONE'), g.Name, p.Name, l.BarCode, l.UseFrom::date, l.UseTo::date,
           l.PPlusRequired, l.StandardPPlus, l.TempPPlus, l.TempPPlusFrom::date, l.TempPPlusTo::date, l.Enabled,
           l.LastModified, u.Username
    FROM tblPRODUCT_LABEL l
    JOIN tblPRODUCT lp ON lp.ID = l.Label
    JOIN tblPRODUCT p ON p.ID = l.Product
    JOIN tblPRODUCT_GROUP g ON g.ID = l.ProductGroup
    LEFT JOIN tblCUSTOMER c ON c.ID = l.Customer
    LEFT JOIN tblUSERS u ON u.ID = l.LastModifiedBy
    WHERE l.Enabled = $1 AND ($3 IS NULL OR l.Product = $3) AND ($4 IS NULL OR l.Customer = $4)
    ORDER BY lp.Name, p.Name
$$;

-- The data layer reads the label as "Label" and its type as "Type".
CREATE FUNCTION rppsp_PRODUCT_LABEL_Details_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Label" uuid, "Customer" uuid, "Product" uuid, "Type" uuid, "UseFrom" timestamp,
               "UseTo" timestamp, "BarCode" text, "Image" bytea, "Enabled" boolean, "ProductGroup" uuid,
               "StandardPPlus" integer, "TempPPlus" integer, "TempPPlusFrom" timestamp, "TempPPlusTo" timestamp,
               "PPlusRequired" boolean)
LANGUAGE sql AS $$
    SELECT l.ID, l.Label, l.Customer, l.Product, l.LabelType, l.UseFrom, l.UseTo, l.BarCode, l.Image, l.Enabled,
           l.ProductGroup, l.StandardPPlus, l.TempPPlus, l.TempPPlusFrom, l.TempPPlusTo, l.PPlusRequired
    FROM tblPRODUCT_LABEL l WHERE l.ID = $1
$$;

CREATE FUNCTION rppsp_PRODUCT_LABEL_Insert(LabelType uuid, LabelName uuid, Product uuid, UseFrom timestamp,
        UseTo timestamp, BarCode text, LastModifiedBy uuid, Enabled boolean, ProductGroup uuid,
        StandardPPlus integer, TempPPlus integer, TempPPlusFrom timestamp, TempPPlusTo timestamp,
        PPlusRequired boolean, Image bytea DEFAULT NULL, Customer uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblPRODUCT_LABEL (LabelType, Label, Product, UseFrom, UseTo, BarCode, LastModifiedBy, Enabled,
                                  ProductGroup, StandardPPlus, TempPPlus, TempPPlusFrom, TempPPlusTo, PPlusRequired,
                                  Image, Customer)
    VALUES ($1, $2, $3, $4, $5, $6, $7, $8, $9, $10, $11, $12, $13, $14, $15, $16)
    RETURNING ID
$$;

-- Without an image (the parameter left out, the picture cleared) the stored picture goes.
CREATE FUNCTION rppsp_PRODUCT_LABEL_Update(ID uuid, LabelType uuid, LabelName uuid, Product uuid, UseFrom timestamp,
        UseTo timestamp, BarCode text, LastModifiedBy uuid, Enabled boolean, ProductGroup uuid,
        StandardPPlus integer, TempPPlus integer, TempPPlusFrom timestamp, TempPPlusTo timestamp,
        PPlusRequired boolean, Image bytea DEFAULT NULL, Customer uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblPRODUCT_LABEL SET LabelType = $2, Label = $3, Product = $4, UseFrom = $5, UseTo = $6, BarCode = $7,
           LastModifiedBy = $8, Enabled = $9, ProductGroup = $10, StandardPPlus = $11, TempPPlus = $12,
           TempPPlusFrom = $13, TempPPlusTo = $14, PPlusRequired = $15, Image = $16,
           Customer = $17, LastModified = now()
    WHERE tblPRODUCT_LABEL.ID = $1
    RETURNING tblPRODUCT_LABEL.ID
$$;

CREATE FUNCTION rppsp_PRODUCT_LABEL_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPRODUCT_LABEL WHERE tblPRODUCT_LABEL.ID = $1
$$;
