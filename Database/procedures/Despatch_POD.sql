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

-- The POD screen (051): the customers with completed despatches required between two dates (whose
-- POD is posted, or not yet), those despatches, their lines (with what was accepted so far), the
-- last POD number, a POD line saved, and the despatch marked posted. The key is taken, not used.
CREATE FUNCTION rppsp_CUSTOMER_DESPATCH_POD_List_Select(Enabled boolean, PodPosted boolean, DateFrom timestamp,
    DateTo timestamp, EncryptionKey text DEFAULT NULL, AllwaysInclude uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Name" text)
LANGUAGE sql AS $$
    SELECT c.ID, c.Name FROM tblCUSTOMER c
    WHERE c.ID = $6
       OR EXISTS (SELECT 1 FROM tblDESPATCH_HEADER h JOIN tblSTATUS s ON s.ID = h.Status
                  WHERE h.Customer = c.ID AND upper(s.Code) = 'COMPLETE' AND h.PODPosted = $2
                    AND h.RequiredDate >= $3 AND h.RequiredDate <= $4)
    ORDER BY c.Name
$$;

CREATE FUNCTION rppsp_DESPATCH_HEADER_POD_List(Customer uuid, DateFrom timestamp, DateTo timestamp, Posted boolean,
    Depot uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "Customer" text, "Depot" text, "Required Date" timestamp,
               "Despatched Date" timestamp, "Sales Order" integer)
LANGUAGE sql AS $$
    SELECT h.ID, h.Number, c.Name, d.Name, h.RequiredDate, h.DespatchedDate, o.Number
    FROM tblDESPATCH_HEADER h
    JOIN tblSTATUS s ON s.ID = h.Status
    JOIN tblCUSTOMER c ON c.ID = h.Customer
    JOIN tblSALES_ORDER_HEADER o ON o.ID = h.SalesOrder
    LEFT JOIN tblCUSTOMER_DEPOT d ON d.ID = h.Depot
    WHERE upper(s.Code) = 'COMPLETE' AND h.PODPosted = $4 AND h.Customer = $1
      AND h.RequiredDate >= $2 AND h.RequiredDate <= $3
      AND ($5 IS NULL OR $5 = '00000000-0000-0000-0000-000000000000' OR h.Depot = $5)
    ORDER BY h.Number
$$;

-- A despatch's lines to record what the customer accepted (what was saved so far, else nothing).
CREATE FUNCTION rppsp_DESPATCH_LINES_POD_List(Despatch_Header uuid)
RETURNS TABLE ("ID" uuid, "HeaderID" uuid, "Product" text, "Despatched Quantity" numeric, "Accepted Quantity" numeric,
               "POD_Rejection_Reason" uuid, "Price_Ex_Vat" numeric)
LANGUAGE sql AS $$
    SELECT d.ID, d.HeaderID, p.Name, d.DespatchedQuantity, coalesce(pod.AcceptedQuantity, 0), pod.Rejection_Code,
           s.PriceExVAT
    FROM tblDESPATCH_DETAIL d
    JOIN tblPRODUCT p ON p.ID = d.Product
    JOIN tblSALES_ORDER_DETAIL s ON s.ID = d.SalesLine
    LEFT JOIN tblDESPATCH_POD pod ON pod.Despatch_Line = d.ID
    WHERE d.HeaderID = $1 ORDER BY p.Name
$$;

-- A posted despatch's lines with what the customer accepted.
CREATE FUNCTION rppsp_DESPATCH_LINES_POSTED_POD_List(Despatch_Header uuid)
RETURNS TABLE ("ID" uuid, "HeaderID" uuid, "Product" text, "Despatched Quantity" numeric, "Accepted Quantity" numeric,
               "POD_Rejection_Reason" uuid, "Price_Ex_Vat" numeric, "POD_ID" uuid, "Customer_Rejection_Ref" text,
               "Comments" text)
LANGUAGE sql AS $$
    SELECT d.ID, d.HeaderID, p.Name, d.DespatchedQuantity, coalesce(pod.AcceptedQuantity, 0), pod.Rejection_Code,
           s.PriceExVAT, pod.ID, pod.Customer_Rejection_Ref, pod.Comments
    FROM tblDESPATCH_DETAIL d
    JOIN tblPRODUCT p ON p.ID = d.Product
    JOIN tblSALES_ORDER_DETAIL s ON s.ID = d.SalesLine
    LEFT JOIN tblDESPATCH_POD pod ON pod.Despatch_Line = d.ID
    WHERE d.HeaderID = $1 ORDER BY p.Name
$$;

CREATE FUNCTION rppsp_DESPATCH_POD_LAST_PODNUMBER_Select()
RETURNS TABLE ("Number" integer)
LANGUAGE sql AS $$
    SELECT coalesce(max(pod.PODNumber), 0) FROM tblDESPATCH_POD pod
$$;

CREATE FUNCTION rppsp_DESPATCH_POD_Detail_Insert(LastModifiedBy uuid, DespatchHeader uuid, DespatchLine uuid,
    AcceptedQuantity numeric, PODNumber integer, RejectionCode uuid DEFAULT NULL, Customer_Rejection_Ref text DEFAULT NULL,
    Comments text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblDESPATCH_POD (LastModifiedBy, Despatch_Header, Despatch_Line, AcceptedQuantity, PODNumber, Rejection_Code,
        Customer_Rejection_Ref, Comments)
    VALUES ($1, $2, $3, $4, $5, nullif($6, '00000000-0000-0000-0000-000000000000'), $7, $8)
    RETURNING ID
$$;

CREATE FUNCTION rppsp_DESPATCH_POD_Detail_Update(ID uuid, LastModifiedBy uuid, DespatchHeader uuid, DespatchLine uuid,
    AcceptedQuantity numeric, PODNumber integer, RejectionCode uuid DEFAULT NULL, Customer_Rejection_Ref text DEFAULT NULL,
    Comments text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblDESPATCH_POD pod SET LastModifiedBy = $2, Despatch_Header = $3, Despatch_Line = $4, AcceptedQuantity = $5, PODNumber = $6,
        Rejection_Code = nullif($7, '00000000-0000-0000-0000-000000000000'), Customer_Rejection_Ref = $8, Comments = $9,
        LastModified = now()
    WHERE pod.ID = $1 RETURNING pod.ID
$$;

-- The despatch's proof of delivery is posted.
CREATE FUNCTION rppsp_DESPATCH_POD_DESPATCH_HEADER_Update(ID uuid, LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblDESPATCH_HEADER h SET PODPosted = true, LastModifiedBy = $2, LastModified = now()
    WHERE h.ID = $1 RETURNING h.ID
$$;
