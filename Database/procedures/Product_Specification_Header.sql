-- DalviTra.Product_Specification_Header, in its plainest form: the specifications of a group,
-- only the enabled ones when EnabledOnly.
CREATE FUNCTION rppsp_PRODUCT_SPECIFICATION_Header_List_Select(ProductGroup uuid, EnabledOnly boolean)
RETURNS TABLE ("ID" uuid, "Number" integer, "Reference" text, "Valid To" timestamp, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT s.ID, s.Number, s.Reference, s.ValidTo, s.Enabled FROM tblPRODUCT_SPECIFICATION_HEADER s
    WHERE s.ProductGroup = $1 AND (s.Enabled OR NOT $2)
    ORDER BY s.Number
$$;
