-- DalviTra.Despatch_Pallet_Build: a despatch's pallet builds, the products the despatch needs with
-- how much of each is already built onto pallets, one build by ID, and saving and deleting one.
CREATE FUNCTION rppsp_DESPATCH_PALLET_BUILD_Products_List(Despatch uuid)
RETURNS TABLE ("Product ID" uuid, "Product" text, "Required" numeric, "Allocated" numeric)
LANGUAGE sql AS $$
    SELECT p.ID, p.Name, sum(d.QuantityRequired),
           coalesce((SELECT sum(bd.Quantity) FROM tblDESPATCH_PALLET_BUILD_DETAIL bd
                     JOIN tblDESPATCH_PALLET_BUILD b ON b.ID = bd.Header
                     WHERE b.Despatch = $1 AND bd.Product = p.ID), 0)::numeric
    FROM tblDESPATCH_DETAIL d JOIN tblPRODUCT p ON p.ID = d.Product
    WHERE d.HeaderID = $1
    GROUP BY p.ID, p.Name
    ORDER BY p.Name
$$;

CREATE FUNCTION rppsp_DESPATCH_PALLET_BUILD_List(Despatch uuid)
RETURNS TABLE ("ID" uuid, "Pallet" bigint, "Primary Product" text, "Number of Products" integer, "Quantity" integer,
               "Allergen Present" boolean)
LANGUAGE sql AS $$
    SELECT b.ID, row_number() OVER (ORDER BY b.CreatedDate, b.ID), p.Name, b.NumberOfProducts, b.Quantity, b.AllergenPresent
    FROM tblDESPATCH_PALLET_BUILD b LEFT JOIN tblPRODUCT p ON p.ID = b.PrimaryProduct
    WHERE b.Despatch = $1
    ORDER BY b.CreatedDate, b.ID
$$;

CREATE FUNCTION rppsp_DESPATCH_PALLET_BUILD_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Despatch" uuid, "PrimaryProduct" uuid, "NumberOfProducts" integer, "Quantity" integer,
               "AllergenPresent" boolean, "CreatedDate" timestamp, "CreatedBy" uuid)
LANGUAGE sql AS $$
    SELECT b.ID, b.Despatch, coalesce(b.PrimaryProduct, '00000000-0000-0000-0000-000000000000'), b.NumberOfProducts,
           b.Quantity, b.AllergenPresent, b.CreatedDate, b.CreatedBy
    FROM tblDESPATCH_PALLET_BUILD b WHERE b.ID = $1
$$;

CREATE FUNCTION rppsp_DESPATCH_PALLET_BUILD_Insert(Despatch uuid, CreatedBy uuid, PrimaryProduct uuid, NumberOfProducts integer,
    Quantity integer, AllergenPresent boolean)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblDESPATCH_PALLET_BUILD (Despatch, CreatedBy, PrimaryProduct, NumberOfProducts, Quantity, AllergenPresent)
    VALUES ($1, $2, nullif($3, '00000000-0000-0000-0000-000000000000'), $4, $5, $6) RETURNING ID
$$;

CREATE FUNCTION rppsp_DESPATCH_PALLET_BUILD_Update(ID uuid, PrimaryProduct uuid, NumberOfProducts integer, Quantity integer,
    AllergenPresent boolean)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblDESPATCH_PALLET_BUILD b SET PrimaryProduct = nullif($2, '00000000-0000-0000-0000-000000000000'),
        NumberOfProducts = $3, Quantity = $4, AllergenPresent = $5
    WHERE b.ID = $1 RETURNING b.ID
$$;

CREATE FUNCTION rppsp_DESPATCH_PALLET_BUILD_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblDESPATCH_PALLET_BUILD b WHERE b.ID = $1
$$;
