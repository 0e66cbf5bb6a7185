-- Enabled = false lists every supplier; a flag left NULL does not filter; AlwaysInclude is listed
-- whatever the filters say.
CREATE FUNCTION rppsp_SUPPLIER_List_Select(Enabled boolean, Produce boolean DEFAULT NULL, Haulier boolean DEFAULT NULL,
    Gang boolean DEFAULT NULL, AlwaysInclude uuid DEFAULT NULL, EncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Account Code" text, "Name" text, "Accounting Code" text, "Telephone" text,
    "Main Contact" text, "Email" text, "Produce" boolean, "Haulier" boolean, "Gang" boolean, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT s.ID, s.Code, s.Name, s.AccountingCode, s.Telephone, s.MainContact, s.MainContactEmail,
        s.Produce, s.Haulier, s.Gang, s.Enabled
    FROM tblSUPPLIER s
    WHERE s.ID = $5
       OR ((s.Enabled OR NOT $1) AND ($2 IS NULL OR s.Produce = $2) AND ($3 IS NULL OR s.Haulier = $3)
           AND ($4 IS NULL OR s.Gang = $4))
    ORDER BY s.Name
$$;

CREATE FUNCTION rppsp_SUPPLIER_Detail_Select(ID uuid, EncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "AccountCode" text, "Name" text, "AddressLine1" text, "AddressLine2" text, "City" text,
    "County" text, "Country" text, "PostCode" text, "Telephone" text, "MainContact" text, "MainContactEmail" text,
    "AccountsContact" text, "AccountsEmail" text, "Enabled" boolean, "Haulier" boolean, "Produce" boolean,
    "AccountingCode" text, "HomeGrown" boolean, "Gang" boolean, "GangOnCost" numeric,
    "DefaultProduceCountry" uuid, "DefaultProduceRegion" uuid, "ManifestEmail" text)
LANGUAGE sql AS $$
    SELECT s.ID, s.Code, s.Name, s.AddressLine1, s.AddressLine2, s.City, s.County, s.Country, s.PostCode,
        s.Telephone, s.MainContact, s.MainContactEmail, s.AccountsContact, s.AccountsEmail, s.Enabled,
        s.Haulier, s.Produce, s.AccountingCode, s.HomeGrown, s.Gang, s.GangOnCost,
        s.DefaultProduceCountry, s.DefaultProduceRegion, s.ManifestEmail
    FROM tblSUPPLIER s WHERE s.ID = $1
$$;

CREATE FUNCTION rppsp_SUPPLIER_Detail_Insert(Code text, Name text, Enabled boolean, AddressLine1 text, AddressLine2 text,
    City text, County text, Country text, PostCode text, Telephone text DEFAULT NULL, MainContact text DEFAULT NULL,
    MainContactEmail text DEFAULT NULL, AccountsContact text DEFAULT NULL, AccountsEmail text DEFAULT NULL,
    Haulier boolean DEFAULT false, Produce boolean DEFAULT false, AccountingCode text DEFAULT NULL,
    HomeGrown boolean DEFAULT false, Gang boolean DEFAULT false, GangOnCost numeric DEFAULT 0,
    LastModifiedBy uuid DEFAULT NULL, ProduceCountry uuid DEFAULT NULL, ProduceRegion uuid DEFAULT NULL,
    ManifestEmail text DEFAULT NULL, EncryptionKey text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblSUPPLIER (Code, Name, Enabled, AddressLine1, AddressLine2, City, County, Country, PostCode,
        Telephone, MainContact, MainContactEmail, AccountsContact, AccountsEmail, Haulier, Produce, AccountingCode,
        HomeGrown, Gang, GangOnCost, LastModifiedBy, DefaultProduceCountry, DefaultProduceRegion, ManifestEmail)
    VALUES ($1, $2, $3, $4, $5, $6, $7, $8, $9, $10, $11, $12, $13, $14, $15, $16, $17, $18, $19, $20, $21, $22,
        $23, $24)
    RETURNING ID
$$;

CREATE FUNCTION rppsp_SUPPLIER_Detail_Update(ID uuid, Code text, Name text, Enabled boolean, AddressLine1 text,
    AddressLine2 text, City text, County text, Country text, PostCode text, Telephone text DEFAULT NULL,
    MainContact text DEFAULT NULL, MainContactEmail text DEFAULT NULL, AccountsContact text DEFAULT NULL,
    AccountsEmail text DEFAULT NULL, Haulier boolean DEFAULT false, Produce boolean DEFAULT false,
    AccountingCode text DEFAULT NULL, HomeGrown boolean DEFAULT false, Gang boolean DEFAULT false,
    GangOnCost numeric DEFAULT 0, LastModifiedBy uuid DEFAULT NULL, ProduceCountry uuid DEFAULT NULL,
    ProduceRegion uuid DEFAULT NULL, ManifestEmail text DEFAULT NULL, EncryptionKey text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblSUPPLIER SET Code = $2, Name = $3, Enabled = $4, AddressLine1 = $5, AddressLine2 = $6, City = $7,
        County = $8, Country = $9, PostCode = $10, Telephone = $11, MainContact = $12, MainContactEmail = $13,
        AccountsContact = $14, AccountsEmail = $15, Haulier = $16, Produce = $17, AccountingCode = $18,
        HomeGrown = $19, Gang = $20, GangOnCost = $21, LastModifiedBy = $22, DefaultProduceCountry = $23,
        DefaultProduceRegion = $24, ManifestEmail = $25, LastModified = now()
    WHERE tblSUPPLIER.ID = $1
    RETURNING ID
$$;

-- A supplier that farms (or other records) still point at is refused ("in use"); its
-- accreditations go with it.
CREATE FUNCTION rppsp_Supplier_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblSUPPLIER WHERE tblSUPPLIER.ID = $1
$$;
