-- DalviTra.Customer: the list of enabled (or, unticked, disabled) customers and always the one
-- named by AllwaysInclude (spelled as the data layer passes it). The key is taken, not used.
CREATE FUNCTION rppsp_CUSTOMER_List_Select(Enabled boolean, EncryptionKey text DEFAULT NULL, AllwaysInclude uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Account Code" text, "Name" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT c.ID, c.AccountCode, c.Name, c.Enabled FROM tblCUSTOMER c
    WHERE c.Enabled = $1 OR c.ID = $3
    ORDER BY c.Name
$$;

-- One customer, by ID, else (no ID) by its EDI company code or GLN.
CREATE FUNCTION rppsp_CUSTOMER_Detail_Select(CustomerID uuid DEFAULT NULL, EncryptionKey text DEFAULT NULL,
        EDICompanyCode text DEFAULT NULL, EDICompanyGLN text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "AccountCode" text, "Name" text, "AddressLine1" text, "AddressLine2" text, "City" text,
               "County" text, "Country" text, "PostCode" text, "Telephone" text, "MainContact" text,
               "MainContactEmail" text, "AccountsContact" text, "AccountsEmail" text, "Enabled" boolean,
               "AccountingCode" text, "UseBestBefore" boolean, "UseDisplayUntil" boolean, "UseJulianDate" boolean,
               "Sales_Invoice_By_Depot" boolean, "PackerCode" text, "SupplierCode" text, "EDICompanyCode" text,
               "EDICompanyGLN" text, "RollingDays" integer, "PalletLabel" text, "LabelRoomHidePackedDate" boolean,
               "LabelRoomHideHarvestDate" boolean, "Sales_Invoice_Frequency" uuid)
LANGUAGE sql AS $$
    SELECT c.ID, c.AccountCode, c.Name, c.AddressLine1, c.AddressLine2, c.City, c.County, c.Country, c.PostCode,
           c.Telephone, c.MainContact, c.MainContactEmail, c.AccountsContact, c.AccountsEmail, c.Enabled,
           c.AccountingCode, c.UseBestBefore, c.UseDisplayUntil, c.UseJulianDate, c.Sales_Invoice_By_Depot,
           c.PackerCode, c.SupplierCode, c.EDICompanyCode, c.EDICompanyGLN, c.RollingDays, c.PalletLabel,
           c.LabelRoomHidePackedDate, c.LabelRoomHideHarvestDate, c.Sales_Invoice_Frequency
    FROM tblCUSTOMER c
    WHERE c.ID = $1 OR ($1 IS NULL AND (c.EDICompanyCode = $3 OR c.EDICompanyGLN = $4))
$$;

CREATE FUNCTION rppsp_CUSTOMER_Detail_Insert(EncryptionKey text, AccountCode text, Name text, AddressLine1 text,
        AddressLine2 text, City text, County text, Country text, PostCode text, Telephone text, MainContact text,
        Email text, AccountsContact text, AccountsEmail text, Enabled boolean, LastModifiedBy uuid,
        AccountingCode text, UseBestBefore boolean, UseDisplayUntil boolean, UseJulian boolean, PackerCode text,
        SupplierCode text, EDICompanyCode text, EDICompanyGLN text, RollingDays integer,
        LabelRoomHidePackedDate boolean, LabelRoomHideHarvestDate boolean, PalletLabel text,
        Sales_Invoice_By_Depot boolean, Sales_Invoice_Frequency uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblCUSTOMER (AccountCode, Name, AddressLine1, AddressLine2, City, County, Country, PostCode, Telephone,
        MainContact, MainContactEmail, AccountsContact, AccountsEmail, Enabled, LastModifiedBy, AccountingCode,
        UseBestBefore, UseDisplayUntil, UseJulianDate, PackerCode, SupplierCode, EDICompanyCode, EDICompanyGLN,
        RollingDays, LabelRoomHidePackedDate, LabelRoomHideHarvestDate, PalletLabel, Sales_Invoice_By_Depot,
        Sales_Invoice_Frequency)
    VALUES ($2, coalesce($3, ''), coalesce($4, ''), coalesce($5, ''), coalesce($6, ''), coalesce($7, ''),
        coalesce($8, ''), coalesce($9, ''), coalesce($10, ''), coalesce($11, ''), coalesce($12, ''),
        coalesce($13, ''), coalesce($14, ''), $15, $16, coalesce($17, ''), $18, $19, $20, coalesce($21, ''),
        coalesce($22, ''), coalesce($23, ''), coalesce($24, ''), $25, $26, $27, coalesce($28, ''), $29, $30)
    RETURNING ID
$$;

CREATE FUNCTION rppsp_CUSTOMER_Detail_Update(ID uuid, EncryptionKey text, AccountCode text, Name text, AddressLine1 text,
        AddressLine2 text, City text, County text, Country text, PostCode text, Telephone text, MainContact text,
        Email text, AccountsContact text, AccountsEmail text, Enabled boolean, LastModifiedBy uuid,
        AccountingCode text, UseBestBefore boolean, UseDisplayUntil boolean, UseJulian boolean, PackerCode text,
        SupplierCode text, EDICompanyCode text, EDICompanyGLN text, RollingDays integer,
        LabelRoomHidePackedDate boolean, LabelRoomHideHarvestDate boolean, PalletLabel text,
        Sales_Invoice_By_Depot boolean, Sales_Invoice_Frequency uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblCUSTOMER SET AccountCode = $3, Name = coalesce($4, ''), AddressLine1 = coalesce($5, ''),
        AddressLine2 = coalesce($6, ''), City = coalesce($7, ''), County = coalesce($8, ''), Country = coalesce($9, ''),
        PostCode = coalesce($10, ''), Telephone = coalesce($11, ''), MainContact = coalesce($12, ''),
        MainContactEmail = coalesce($13, ''), AccountsContact = coalesce($14, ''), AccountsEmail = coalesce($15, ''),
        Enabled = $16, LastModifiedBy = $17, AccountingCode = coalesce($18, ''), UseBestBefore = $19,
        UseDisplayUntil = $20, UseJulianDate = $21, PackerCode = coalesce($22, ''), SupplierCode = coalesce($23, ''),
        EDICompanyCode = coalesce($24, ''), EDICompanyGLN = coalesce($25, ''), RollingDays = $26,
        LabelRoomHidePackedDate = $27, LabelRoomHideHarvestDate = $28, PalletLabel = coalesce($29, ''),
        Sales_Invoice_By_Depot = $30, Sales_Invoice_Frequency = $31, LastModified = now()
    WHERE tblCUSTOMER.ID = $1 RETURNING ID
$$;

-- A customer still named by depots, products or orders is refused (foreign key: "in use").
CREATE FUNCTION rppsp_CUSTOMER_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblCUSTOMER WHERE tblCUSTOMER.ID = $1
$$;

-- A row when the account code is already taken.
CREATE FUNCTION rppsp_CUSTOMER_Exists_Select(AccountCode text)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    SELECT c.ID FROM tblCUSTOMER c WHERE c.AccountCode = $1
$$;
