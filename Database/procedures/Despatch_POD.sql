-- DalviTra.Despatch_POD, in its plainest form: one POD line, the invoicing frequencies, and the
-- accounts export's (008) lists of customers and POD lines waiting to be invoiced.
CREATE FUNCTION rppsp_DESPATCH_POD_Detail_Select(ID uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Despatch_Header" uuid, "Despatch_Line" uuid, "AcceptedQuantity" numeric,
               "LastModified" timestamp, "LastModifiedBy" uuid, "Number" integer, "Rejection_Code" uuid,
               "Customer_Rejection_Ref" text, "Comments" text)
LANGUAGE sql AS $$
    SELECT p.ID, p.Despatch_Header, p.Despatch_Line, p.AcceptedQuantity, p.LastModified, p.LastModifiedBy, p.Number,
           p.Rejection_Code, p.Customer_Rejection_Ref, p.Comments
    FROM tblDESPATCH_POD p WHERE p.ID = $1
$$;

-- A sales invoice frequency's ID by its name (Daily, Weekly, Monthly).
CREATE FUNCTION rppsp_SALES_INVOICE_FREQUENCY_Select_Detail(InvoiceFrequency text)
RETURNS uuid LANGUAGE sql AS $$
    SELECT f.ID FROM tblSALES_INVOICE_FREQUENCY f WHERE f.Frequency = $1
$$;

-- The customers invoiced at the given frequency with POD lines on despatches required in the dates.
CREATE FUNCTION rppsp_CUSTOMER_EXPORT_POD_List_Select(DateFrom timestamp, DateTo timestamp,
    Sales_Invoice_Frequency uuid, EncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Name" text)
LANGUAGE sql AS $$
    SELECT c.ID, c.Name FROM tblCUSTOMER c
    WHERE c.Sales_Invoice_Frequency = $3
      AND EXISTS (SELECT 1 FROM tblDESPATCH_POD p JOIN tblDESPATCH_HEADER h ON h.ID = p.Despatch_Header
                  WHERE h.Customer = c.ID AND h.RequiredDate BETWEEN $1 AND $2)
    ORDER BY c.Name
$$;

-- The POD lines of despatches required between the dates (whole days) of customers invoiced at the
-- given frequency, of one customer and depot when given, exported or not, with the codes the
-- accounts package knows the customer, product, product group and VAT rate by.
CREATE FUNCTION rppsp_DESPATCH_POD_WAITING_INVOICING_List(Customer uuid DEFAULT NULL, Depot uuid DEFAULT NULL,
    FromRequiredDate timestamp DEFAULT NULL, ToRequiredDate timestamp DEFAULT NULL, Exported boolean DEFAULT false,
    Frequency uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Customer" text, "Customer Name" text, "Depot" text, "Delivery Note" integer,
               "POD Number" integer, "Sales Order" integer, "Customer Ref" text, "Required Date" timestamp,
               "Despatched Date" timestamp, "Product" text, "Product Name" text, "ShortName" text,
               "Despatched" numeric, "Accepted Quantity" numeric, "Unit Price Ex Vat" numeric, "Comments" text,
               "Exported" boolean, "External Account Code" text, "External Product Code" text, "NominalCode" text,
               "External Group Accounting Code" text, "External Vat Code" text, "Vat Rate" numeric)
LANGUAGE sql AS $$
    SELECT p.ID, c.AccountCode, c.Name, d.Name, h.Number, p.PODNumber, o.Number, o.CustomerRef, h.RequiredDate,
           h.DespatchedDate, pr.ProductCode, pr.Name, pr.ShortName, l.DespatchedQuantity, p.AcceptedQuantity,
           s.PriceExVAT, coalesce(p.Comments, ''), p.Exported, c.AccountingCode, pr.AccountingCode, pr.NominalCode,
           g.ExternalAccountingCode, coalesce(v.ExternalAccountingCode, ''), coalesce(v.Rate, 0)
    FROM tblDESPATCH_POD p
    JOIN tblDESPATCH_HEADER h ON h.ID = p.Despatch_Header
    JOIN tblDESPATCH_DETAIL l ON l.ID = p.Despatch_Line
    JOIN tblCUSTOMER c ON c.ID = h.Customer
    JOIN tblPRODUCT pr ON pr.ID = l.Product
    JOIN tblPRODUCT_GROUP g ON g.ID = pr.ProductGroup
    JOIN tblSALES_ORDER_DETAIL s ON s.ID = l.SalesLine
    LEFT JOIN tblSALES_ORDER_HEADER o ON o.ID = h.SalesOrder
    LEFT JOIN tblCUSTOMER_DEPOT d ON d.ID = h.Depot
    LEFT JOIN tblVAT v ON v.ID = pr.DefaultVatCode
    WHERE ($1 IS NULL OR h.Customer = $1) AND ($2 IS NULL OR h.Depot = $2)
      AND ($3 IS NULL OR h.RequiredDate >= $3::date) AND ($4 IS NULL OR h.RequiredDate < $4::date + 1)
      AND p.Exported = $5 AND ($6 IS NULL OR c.Sales_Invoice_Frequency = $6)
    ORDER BY c.AccountCode, h.Number
$$;

-- A POD line sent for invoicing; returns its ID.
CREATE FUNCTION rppsp_DESPATCH_POD_EXPORTED_Update(ID uuid, LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblDESPATCH_POD p SET Exported = true, LastModifiedBy = $2, LastModified = now() WHERE p.ID = $1
    RETURNING p.ID
$$;
