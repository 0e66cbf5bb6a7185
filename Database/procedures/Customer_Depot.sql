-- DalviTra.Customer_Depot: a customer's enabled (or, unticked, disabled) depots. The key is taken,
-- not used.
CREATE FUNCTION rppsp_CUSTOMER_DEPOT_List_Select(EncryptionKey text, CustomerID uuid, Enabled boolean)
RETURNS TABLE ("ID" uuid, "Depot Code" text, "Name" text, "City" text, "Post Code" text, "Telephone" text,
               "EDI Location Code" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT d.ID, d.DepotCode, d.Name, d.City, d.PostCode, d.Telephone, d.EDILocationCode, d.Enabled
    FROM tblCUSTOMER_DEPOT d
    WHERE d.CustomerID = $2 AND d.Enabled = $3
    ORDER BY d.Name
$$;

-- One depot, by ID, else (no ID) by its EDI location code.
CREATE FUNCTION rppsp_CUSTOMER_DEPOT_Details_Select(DepotID uuid DEFAULT NULL, EncryptionKey text DEFAULT NULL,
        EDIReference text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "CustomerID" uuid, "DepotCode" text, "Name" text, "AddressLine1" text, "AddressLine2" text,
               "City" text, "County" text, "Country" text, "PostCode" text, "Telephone" text, "Enabled" boolean,
               "Email" text, "EDILocationCode" text)
LANGUAGE sql AS $$
    SELECT d.ID, d.CustomerID, d.DepotCode, d.Name, d.AddressLine1, d.AddressLine2, d.City, d.County, d.Country,
           d.PostCode, d.Telephone, d.Enabled, d.Email, d.EDILocationCode
    FROM tblCUSTOMER_DEPOT d
    WHERE d.ID = $1 OR ($1 IS NULL AND d.EDILocationCode = $3)
$$;

CREATE FUNCTION rppsp_CUSTOMER_DEPOT_Detail_Insert(EncryptionKey text, DepotCode text, Name text, AddressLine1 text,
        AddressLine2 text, City text, County text, Country text, PostCode text, Telephone text, Enabled boolean,
        LastModifiedBy uuid, CustomerID uuid, EDILocationCode text DEFAULT NULL, Email text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblCUSTOMER_DEPOT (DepotCode, Name, AddressLine1, AddressLine2, City, County, Country, PostCode,
        Telephone, Enabled, LastModifiedBy, CustomerID, EDILocationCode, Email)
    VALUES ($2, $3, coalesce($4, ''), coalesce($5, ''), coalesce($6, ''), coalesce($7, ''), coalesce($8, ''),
        coalesce($9, ''), coalesce($10, ''), $11, $12, $13, coalesce($14, ''), coalesce($15, ''))
    RETURNING ID
$$;

CREATE FUNCTION rppsp_CUSTOMER_DEPOT_Detail_Update(ID uuid, EncryptionKey text, DepotCode text, Name text,
        AddressLine1 text, AddressLine2 text, City text, County text, Country text, PostCode text, Telephone text,
        Enabled boolean, LastModifiedBy uuid, CustomerID uuid, EDILocationCode text DEFAULT NULL,
        Email text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblCUSTOMER_DEPOT SET DepotCode = $3, Name = $4, AddressLine1 = coalesce($5, ''),
        AddressLine2 = coalesce($6, ''), City = coalesce($7, ''), County = coalesce($8, ''), Country = coalesce($9, ''),
        PostCode = coalesce($10, ''), Telephone = coalesce($11, ''), Enabled = $12, LastModifiedBy = $13,
        CustomerID = $14, EDILocationCode = coalesce($15, ''), Email = coalesce($16, ''), LastModified = now()
    WHERE tblCUSTOMER_DEPOT.ID = $1 RETURNING ID
$$;

-- A depot that another record names through a foreign key is refused ("in use").
CREATE FUNCTION rppsp_CUSTOMER_DEPOT_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblCUSTOMER_DEPOT WHERE tblCUSTOMER_DEPOT.ID = $1
$$;

-- A row when the customer already has a depot with this code.
CREATE FUNCTION rppsp_CUSTOMER_DEPOT_Exists_Select(DepotCode text, CustomerID uuid)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    SELECT d.ID FROM tblCUSTOMER_DEPOT d WHERE d.DepotCode = $1 AND d.CustomerID = $2
$$;
