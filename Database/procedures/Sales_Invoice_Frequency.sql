-- DalviTra.Sales_Invoice_Frequency: every frequency, for the customer's invoicing choice.
CREATE FUNCTION rppsp_SALES_INVOICE_FREQUENCY_List()
RETURNS TABLE ("ID" uuid, "Frequency" text)
LANGUAGE sql AS $$
    SELECT f.ID, f.Frequency FROM tblSALES_INVOICE_FREQUENCY f ORDER BY f.Frequency
$$;
